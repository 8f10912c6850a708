Imports libERG
''' <summary>
''' Fills an orange header strip from a dangerous-good record. The guide number goes in the title
''' label, and the material's name, optional ID number and polymerization warning go in the chemical
''' label, worded for the stored language. Because the DangerousGood setter reads the language code,
''' Language must be assigned first; changing it afterwards does not redraw anything. The same
''' setter resizes the control and shows or hides the three hazard icons, Title reads the guide text
''' back on one line, and Clear blanks it all.
''' </summary>
Public Class ucGuidePageTitle
    ''' <summary>
    ''' Holds "ENG", "FRA" or "SPA"; a code matching none of these leaves both labels' text
    ''' unchanged when DangerousGood is set.
    ''' </summary>
    Dim selectedLanguage As String = ""
    Public WriteOnly Property SubTitle() As String

        Set(ByVal Value As String)
            lblSubtitle.Text = Value
        End Set
    End Property
    Public WriteOnly Property Language() As String

        Set(ByVal Value As String)
            selectedLanguage = Value
        End Set
    End Property
    Public WriteOnly Property DangerousGood() As libERG.clsDangerousGood
        Set(ByVal Value As libERG.clsDangerousGood)
            'first set the dangerous good

            Dim polymerizationText As String = ""
            ' Each branch picks the warning wording and the ID prefix ("ID No." in English, "NIP"
            ' in French and Spanish); the height and icon steps below run whatever the language.
            Select Case selectedLanguage
                Case "ENG"
                    If Value.Polymerization = True Then
                        polymerizationText = "Explosive Polymerization Hazard"
                    Else
                        polymerizationText = ""
                    End If
                    lblTitle.Text = "GUIDE" & vbCr & Value.GuideNumber.ToString
                    ' A UN of "-1" marks a material without an ID number, e.g. Name "Chlorine", UN
                    ' "1017", no polymerization gives "Chlorine ( ID No. 1017) ", while UN "-1"
                    ' gives "Chlorine ".
                    If Value.UN <> "-1" Then
                        lblChemical.Text = Value.Name & " ( ID No. " & Value.UN & ") " & polymerizationText
                    Else
                        lblChemical.Text = Value.Name & " " & polymerizationText
                    End If

                Case "FRA"
                    If Value.Polymerization = True Then
                        polymerizationText = "Risque de polymérisation explosive"
                    Else
                        polymerizationText = ""
                    End If

                    lblTitle.Text = "GUIDE" & vbCr & Value.GuideNumber.ToString
                    If Value.UN <> "-1" Then
                        lblChemical.Text = Value.Name & " ( NIP " & Value.UN & ") " & polymerizationText
                    Else
                        lblChemical.Text = Value.Name & " " & polymerizationText
                    End If
                Case "SPA"
                    'here I'm using spanish
                    If Value.Polymerization = True Then
                        polymerizationText = "Riesgo de polimerización explosiva"
                    Else
                        polymerizationText = ""
                    End If
                    lblTitle.Text = "GUIA" & vbCr & Value.GuideNumber.ToString
                    If Value.UN <> "-1" Then
                        lblChemical.Text = Value.Name & " ( NIP " & Value.UN & ") " & polymerizationText
                    Else
                        lblChemical.Text = Value.Name & " " & polymerizationText
                    End If
            End Select

            ' With no material name only the guide title remains, so the control shrinks to the
            ' title label's height; otherwise it returns to the designer height of 86.
            If Value.Name = "" Then
                Me.Height = lblTitle.Height
            Else
                Me.Height = 86
            End If

            ' Each icon is fetched by key from the main form's image list only when shown; a
            ' hidden icon keeps whatever image it had.
            If Value.TIH = True Then
                pbTIH.Visible = True
                pbTIH.Image = frmMain.ImageList1.Images("tih.gif")
            Else
                pbTIH.Visible = False
            End If

            If Value.Weapon = True Then
                pbWeapon.Visible = True
                pbWeapon.Image = frmMain.ImageList1.Images("chemical.gif")
            Else
                pbWeapon.Visible = False
            End If

            If Value.Water = True Then
                pbWater.Visible = True
                pbWater.Image = frmMain.ImageList1.Images("water.gif")
            Else
                pbWater.Visible = False
            End If


        End Set
    End Property

    Public ReadOnly Property Title() As String
        Get
            ' Joins the two-line guide text into one line, e.g. "GUIDE" + CR + "128" gives "GUIDE
            ' 128".
            Return lblTitle.Text.Replace(vbCr, " ")
        End Get
    End Property

    ''' <summary>
    ''' Leaves the height and the selected language as they are, so a later DangerousGood still uses
    ''' the earlier language.
    ''' </summary>
    Public Sub Clear()
        lblTitle.Text = ""
        lblChemical.Text = ""
        lblSubtitle.Text = ""
        pbTIH.Visible = False
        pbWater.Visible = False
        pbWeapon.Visible = False
    End Sub

   
End Class
