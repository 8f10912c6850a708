Imports libERG

Public Class TIH
    Inherits System.Windows.Forms.UserControl

#Region " Windows Form Designer generated code "
    ''' <summary>
    ''' Builds the designer layout, applies the current language's captions and tooltips, and sets
    ''' the tooltip timing. No material is shown until the host assigns DangerousGood and then sets
    ''' ChangeUnit.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        If ShowTIH Then
            m_dangerGood = New clsDangerousGood
        End If


        ' Captions and the lblProducts and btnReturn Tag texts are set only here and in later
        ' explicit calls to setLanguage. A language change at run time is therefore not picked up
        ' until the host calls setLanguage again.
        Call setLanguage()
        ' AutomaticDelay also derives the tooltip's other delays. With 1200 ms, a tip appears
        ' after 1.2 s, stays for 12 s and reshows after 240 ms.
        m_tipTIH.AutomaticDelay = 1200

        m_blankDanger = New clsDangerousGood
        m_blankDanger.Name = ""
        m_blankDanger.UN = ""

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Wraps a clsDangerousGood so lstProducts can display its name through ToString. The object
    ''' itself rides along, so a double-click can hand the exact gas back to the host.
    ''' </summary>
    Public Class ListDG
        Public DangerousGoodName As String
        Public DangerousGood As libERG.clsDangerousGood

        ''' <summary>
        ''' The ListBox calls this to get each item's caption, so the caption is the name captured
        ''' when the item was built.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return DangerousGoodName
        End Function
    End Class
#End Region

    Private m_showTIH As Boolean = False
    ''' <summary>
    ''' A single tooltip instance serves every label. SetToolTip replaces a label's earlier text, so
    ''' calling setLanguage again swaps the tips rather than stacking them.
    ''' </summary>
    Private m_tipTIH As New System.Windows.Forms.ToolTip()
    ''' <summary>
    ''' These are toggle flags for the isolation-zone figure (m_IZone) and the protective-action
    ''' figure (m_Zone). The click handlers flip them, and the host reads them through IZoneVisible
    ''' and ZoneVisible.
    ''' </summary>
    Private m_IZone As Boolean = False
    Private m_Zone As Boolean = False

    ''' <summary>
    ''' Holds only what the host stores through UnmodifiedName. Rendering never writes it, unlike
    ''' NameofMaterial, which reads back the displayed text.
    ''' </summary>
    Private m_materialName As String
    Private m_showWater As Boolean = False
    Private m_showData As Boolean = True
    Private m_showParent As Boolean = False


    Public Event ShowIZone()
    Public Event ShowZone()
    Public Event ProductSelected(ByVal waterGas As clsDangerousGood)
    Public Event ParentSelected()


    Private m_dangerGood As clsDangerousGood
    ''' <summary>
    ''' The unit mode last requested through ChangeUnit. Only "IMPERIAL" and "METRIC" produce
    ''' distance values.
    ''' </summary>
    Private m_changeUnit As String
    Private m_blankDanger As clsDangerousGood


    ''' <summary>
    ''' Assigning a material clears every display field but does not render the new one. Setting
    ''' ChangeUnit afterwards is what fills the panel from this object.
    ''' </summary>
    Public Property DangerousGood() As clsDangerousGood
        Set(ByVal Value As clsDangerousGood)
            ' Clear runs before the reference is replaced, so text from the previous material
            ' never sits next to the new one.
            Me.Clear()
            m_dangerGood = Value
            lstProducts.Items.Clear()

        End Set
        Get
            Return (m_dangerGood)
        End Get
    End Property

#Region " Show "

#Region " ID "
    Public Property ID() As String
        Get
            Return (txtID.Text)
        End Get
        Set(ByVal Value As String)
            txtID.Text = Value
        End Set
    End Property

#End Region

#Region " Material Name "
    ''' <summary>
    ''' Returns the rich text as displayed. This includes any bold circumstance suffix such as "
    ''' (x)" appended by ChangeUnit, so it can differ from UnmodifiedName.
    ''' </summary>
    Public ReadOnly Property NameofMaterial() As String
        Get
            Return Me.rtbMaterial.Text
        End Get
    End Property

    ''' <summary>
    ''' A pass-through store for the host. The control itself never reads or sets this value.
    ''' </summary>
    Public Property UnmodifiedName() As String
        Get
            Return m_materialName
        End Get
        Set(ByVal Value As String)
            m_materialName = Value
        End Set
    End Property

#End Region

#Region " Initial Isolation Distance "
    ''' <summary>
    ''' The distance properties below read and write the text boxes directly. Values read back carry
    ''' the imperial unit suffix or the French decimal comma applied during rendering. Values
    ''' written here change only the display and are overwritten by the next ChangeUnit.
    ''' </summary>
    Public Property SmallIsolate() As String
        Get
            Return (Me.txtSmallIsolate.Text)
        End Get
        Set(ByVal value As String)
            Me.txtSmallIsolate.Text = value
        End Set
    End Property

    Public Property SmallProtectDay() As String
        Get
            Return (txtSmallProtectDay.Text)
        End Get
        Set(ByVal Value As String)
            txtSmallProtectDay.Text = Value
        End Set
    End Property

    Public Property SmallProtectNight() As String
        Get
            Return (txtSmallProtectNight.Text)
        End Get
        Set(ByVal Value As String)
            txtSmallProtectNight.Text = Value
        End Set
    End Property

	
#End Region

#Region " Protective Action Distance "
    ''' <summary>
    ''' Same pattern as the small-spill properties, for the large-spill column.
    ''' </summary>
    Public Property LargeIsolate() As String
        Get
            Return (txtLargeIsolate.Text)
        End Get
        Set(ByVal Value As String)
            txtLargeIsolate.Text = Value
        End Set
    End Property

	
	 

    Public Property LargeProtectDay() As String
        Get
            Return (txtLargeProtectDay.Text)
        End Get
        Set(ByVal Value As String)
            txtLargeProtectDay.Text = Value
        End Set
    End Property

    Public Property LargeProtectNight() As String
        Get
            Return (txtLargeProtectNight.Text)
        End Get
        Set(ByVal Value As String)
            txtLargeProtectNight.Text = Value
        End Set
    End Property

	
#End Region
#End Region

    ''' <summary>Go By TIH?</summary>
    ''' <value></value>
    ''' <remarks>This property goes true when user wants to use the TIH data.</remarks>
    Public Property ShowTIH() As Boolean
        Get
            Return (m_showTIH)
        End Get
        Set(ByVal Value As Boolean)
            ' Besides storing the flag, the setter shows or hides the data row and resizes the
            ' control through DataVisible.
            m_showTIH = Value
            Call DataVisible(Value)

        End Set
    End Property
    Public Property ShowWater() As Boolean
        Get
            Return (m_showWater)
        End Get
        Set(ByVal Value As Boolean)
            ' This only toggles the gas list's visibility. A later ChangeUnit with ShowTIH on
            ' overrides it based on whether the material has any gases.
            m_showWater = Value
            If m_showWater Then
                lblProducts.Visible = True
                lstProducts.Visible = True
            Else
                lblProducts.Visible = False
                lstProducts.Visible = False
            End If

        End Set
    End Property
    ''' <summary>
    ''' Set this value to change the unit system
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property ChangeUnit() As String
        Get
            ' Returns the last requested unit string unchanged, even if it matched neither known
            ' mode.
            Return (m_changeUnit)
        End Get
        Set(ByVal Value As String)

            ' The panel is always emptied first, even when ShowTIH is off. In that case the setter
            ' ends with empty fields and only the lblProducts caption updated.
            Me.Clear()
            m_changeUnit = Value
            ' Rendering reads m_dangerGood, so when ShowTIH is on, DangerousGood must already hold
            ' a material before this property is set.
            If ShowTIH Then
                ' The language setting picks two things: the phrase that marks the default
                ' circumstance, which is not shown in brackets, and the suffix added to imperial
                ' isolation distances.
                Dim lang As String = My.Settings.language

                Dim circText As String
                Dim measText As String = ""
                Select Case lang
                    Case "ENG" : circText = "at all times" : measText = " ft"
                    Case "FRA" : circText = "en tout temps"
                    Case "SPA" : circText = "Spanish - at all times" : measText = " pies"
                End Select

                ' Any string other than these two leaves the ID, name and distance boxes empty,
                ' but the gas list below is still filled.
                Select Case m_changeUnit
                    Case "IMPERIAL"
                        txtID.Text = m_dangerGood.UN
                        ' Setting the Selection properties before AppendText gives the appended
                        ' run that format. Here the name is forced to regular black-on-white
                        ' left-aligned text, separate from the bold suffix that may follow.
                        Me.rtbMaterial.SelectionBullet = False
                        Me.rtbMaterial.SelectionFont = New Font(Me.rtbMaterial.Font, FontStyle.Regular)
                        Me.rtbMaterial.SelectionColor = Color.Black
                        Me.rtbMaterial.SelectionBackColor = Color.White
                        Me.rtbMaterial.SelectionAlignment = HorizontalAlignment.Left
                        Me.rtbMaterial.AppendText(m_dangerGood.Name)
                        ' A circumstance that differs from the language's default phrase is
                        ' appended in bold brackets. Given name N and circumstance C, the box
                        ' reads "N (C)". A circumstance equal to the default phrase gives just
                        ' "N".
                        If m_dangerGood.TIHInfo.Circumstance <> circText Then
                            Me.rtbMaterial.SelectionBullet = False
                            Me.rtbMaterial.SelectionFont = New Font(Me.rtbMaterial.Font, FontStyle.Bold)
                            Me.rtbMaterial.SelectionColor = Color.Black
                            Me.rtbMaterial.SelectionBackColor = Color.White
                            Me.rtbMaterial.SelectionAlignment = HorizontalAlignment.Left
                            Me.rtbMaterial.AppendText(" (" & m_dangerGood.TIHInfo.Circumstance & ")")
                        End If

                        ' Only the two isolation distances get the unit suffix. With English, a
                        ' SmallIsolateI of "100" shows as "100 ft", while the protect distances
                        ' show their raw strings.
                        txtSmallIsolate.Text = m_dangerGood.TIHInfo.SmallIsolateI & measText 'justifies question if name format convention is kept
                        txtSmallProtectDay.Text = m_dangerGood.TIHInfo.SmallDayProtectI
                        txtSmallProtectNight.Text = m_dangerGood.TIHInfo.SmallNightProtectI
                        txtLargeIsolate.Text = m_dangerGood.TIHInfo.LargeIsolateI & measText
                        txtLargeProtectDay.Text = m_dangerGood.TIHInfo.LargeDayProtectI
                        txtLargeProtectNight.Text = m_dangerGood.TIHInfo.LargeNightProtectI

                    ' The metric branch fills the same boxes from the M-suffixed fields and adds
                    ' no unit suffix to any value.
                    Case "METRIC"
                        Me.rtbMaterial.SelectionBullet = False
                        Me.rtbMaterial.SelectionFont = New Font(Me.rtbMaterial.Font, FontStyle.Regular)
                        Me.rtbMaterial.SelectionColor = Color.Black
                        Me.rtbMaterial.SelectionBackColor = Color.White
                        Me.rtbMaterial.SelectionAlignment = HorizontalAlignment.Left
                        Me.rtbMaterial.AppendText(m_dangerGood.Name)
                        If m_dangerGood.TIHInfo.Circumstance <> circText Then
                            Me.rtbMaterial.SelectionBullet = False
                            Me.rtbMaterial.SelectionFont = New Font(Me.rtbMaterial.Font, FontStyle.Bold)
                            Me.rtbMaterial.SelectionColor = Color.Black
                            Me.rtbMaterial.SelectionBackColor = Color.White
                            Me.rtbMaterial.SelectionAlignment = HorizontalAlignment.Left
                            Me.rtbMaterial.AppendText(" (" & m_dangerGood.TIHInfo.Circumstance & ")")
                        End If
                        txtID.Text = m_dangerGood.UN
                        txtSmallIsolate.Text = m_dangerGood.TIHInfo.SmallIsolateM
                        txtSmallProtectDay.Text = m_dangerGood.TIHInfo.SmallDayProtectM
                        txtSmallProtectNight.Text = m_dangerGood.TIHInfo.SmallNightProtectM
                        txtLargeIsolate.Text = m_dangerGood.TIHInfo.LargeIsolateM
                        txtLargeProtectDay.Text = m_dangerGood.TIHInfo.LargeDayProtectM
                        txtLargeProtectNight.Text = m_dangerGood.TIHInfo.LargeNightProtectM
                        ' For French, the four protect distances switch to a decimal comma, so
                        ' "0.5" becomes "0,5". The isolation distances are left as stored.
                        If lang = "FRA" Then
                            txtSmallProtectDay.Text = Me.txtSmallProtectDay.Text.Replace(".", ",")
                            txtSmallProtectNight.Text = Me.txtSmallProtectNight.Text.Replace(".", ",")
                            txtLargeProtectDay.Text = Me.txtLargeProtectDay.Text.Replace(".", ",")
                            txtLargeProtectNight.Text = Me.txtLargeProtectNight.Text.Replace(".", ",")
                        End If


                End Select


                ' Each gas released in water becomes a ListDG entry. The label and list are shown
                ' when at least one exists and hidden otherwise, whatever ShowWater was set to.
                If m_dangerGood.Gas.Count > 0 Then
                    Dim listDangerousGood As clsDangerousGood

                    ' tempListDG is reassigned each pass. Every list item still keeps its own
                    ' ListDG, because a new one is created before it is added.
                    For Each listDangerousGood In m_dangerGood.Gas
                        tempListDG = New ListDG
                        tempListDG.DangerousGoodName = listDangerousGood.Name.ToString
                        tempListDG.DangerousGood = listDangerousGood
                        Me.lstProducts.Items.Add(tempListDG)
                    Next
                    lblProducts.Visible = True
                    lstProducts.Visible = True
                Else
                    Me.lblProducts.Visible = False
                    Me.lstProducts.Visible = False

                End If

            End If

            ' A visible Return button means the panel is showing a gas reached from a parent
            ' material. The heading then shows the notice stored in btnReturn.Tag and is forced
            ' visible. Otherwise the normal heading saved in lblProducts.Tag is restored.
            If btnReturn.Visible Then
                lblProducts.Text = btnReturn.Tag
                lblProducts.Visible = True

            Else

                lblProducts.Text = lblProducts.Tag
            End If
        End Set
    End Property

    ''' <summary>
    ''' This only shows or hides the Return button. ChangeUnit and btnReturn_Click read that
    ''' visibility to choose the gas-list heading.
    ''' </summary>
    Public Property ShowParent() As Boolean
        Get
            Return m_showParent
        End Get
        Set(ByVal Value As Boolean)
            m_showParent = Value
            If m_showParent Then
                btnReturn.Visible = True
            Else
                btnReturn.Visible = False
            End If

        End Set
    End Property
    ''' <summary>
    ''' Hides or shows all seven value boxes together and sets the control's height to match. The
    ''' value row starts at y 114, so a height of 113 cuts the control off just above it. A height
    ''' of 157 matches the designer size and leaves room for the 40-pixel material box.
    ''' </summary>
    Private Sub DataVisible(ByVal dataShown As Boolean)

        txtID.Visible = dataShown
        txtLargeIsolate.Visible = dataShown
        txtLargeProtectDay.Visible = dataShown
        txtLargeProtectNight.Visible = dataShown
        txtSmallIsolate.Visible = dataShown
        txtSmallProtectDay.Visible = dataShown
        txtSmallProtectNight.Visible = dataShown

        If dataShown Then
            Me.Height = 157
        Else
            Me.Height = 113
        End If

    End Sub
    ''' <summary>
    ''' Empties every value box, the gas list and the rich-text name. The label captions and
    ''' visibility flags are left unchanged.
    ''' </summary>
    Public Sub Clear()

        txtID.Text = ""
        txtLargeIsolate.Text = ""
        txtLargeProtectDay.Text = ""
        txtLargeProtectNight.Text = ""
        txtSmallIsolate.Text = ""
        txtSmallProtectDay.Text = ""
        txtSmallProtectNight.Text = ""
        lstProducts.Items.Clear()
        rtbMaterial.Clear()

    End Sub
    ''' <summary>
    ''' Scratch reference used only while ChangeUnit builds the gas list.
    ''' </summary>
    Dim tempListDG As ListDG
    ''' <summary>
    ''' Sets all captions, the gas-list heading and Return button texts, and the tooltips for the
    ''' chosen language. A language code other than ENG, FRA or SPA leaves every caption and tooltip
    ''' as it was.
    ''' </summary>
    Public Sub setLanguage()
        Select Case My.Settings.language
            Case "ENG"
                Label1.Text = "SMALL SPILLS"
                Label2.Text = "LARGE SPILLS"
                Label3.Text = "(From a small package or small leak from a large package)"
                Label4.Text = "(From a large package or many small packages)"
                Label5.Text = "Then PROTECT persons Downwind during-"
                Label6.Text = "DAY"
                Label7.Text = "NIGHT"
                Label8.Text = "First ISOLATE in all Directions"
                Label9.Text = "ID" & vbNewLine & "No."
                Label10.Text = "NAME OF MATERIAL"
                Label11.Text = "First ISOLATE in all Directions"
                Label12.Text = "NIGHT"
                Label13.Text = "DAY"
                Label14.Text = "Then PROTECT persons Downwind during-"
                lblProducts.Text = "Gas(es) Produced When Spilled in Water"
                ' The heading text is copied into Tag so ChangeUnit and btnReturn_Click can
                ' restore it after the notice text has replaced it.
                lblProducts.Tag = lblProducts.Text
                ' btnReturn.Tag holds the notice shown as the gas-list heading while a child gas
                ' is displayed, not a caption for the button itself.
                btnReturn.Tag = "Provided for Information Purposes Only"
                btnReturn.Text = "Return"
                ' Both the heading and its subtitle carry the same definition, so hovering
                ' anywhere on the column header shows it.
                m_tipTIH.SetToolTip(Me.Label1, "Generally, a spill which involves a single small package " & vbNewLine & _
                    "(e.g., a drum containing up to approximately 200 litres), " & vbNewLine & _
                    "a small cylinder, or a small leak from a large package.")
                m_tipTIH.SetToolTip(Me.Label3, "Generally, a spill which involves a single small package " & vbNewLine & _
                    "(e.g., a drum containing up to approximately 200 litres), " & vbNewLine & _
                    "a small cylinder, or a small leak from a large package.")

                m_tipTIH.SetToolTip(Me.Label2, "Generally, a spill which involves a large package " & vbNewLine & _
                    " (more than 200 litres) or multiple spills from many small packages.")
                m_tipTIH.SetToolTip(Me.Label4, "Generally, a spill which involves a large package " & vbNewLine & _
                   " (more than 200 litres) or multiple spills from many small packages.")

                ' These tips describe the click behaviour wired to Label5, Label8, Label11 and
                ' Label14 further down.
                m_tipTIH.SetToolTip(Me.Label5, "Click to view Protective Action Distance figure")
                m_tipTIH.SetToolTip(Me.Label8, "Click to view Initial Isolation Zone figure")
                m_tipTIH.SetToolTip(Me.Label11, "Click to view Initial Isolation Zone figure")
                m_tipTIH.SetToolTip(Me.Label14, "Click to view Protective Action Distance figure")

            ' The French branch also stores the heading in Tag and the notice in btnReturn.Tag,
            ' keeping the restore logic working in this language.
            Case "FRA"


                Label1.Text = "PETIT DÉVERSEMENT"
                Label2.Text = "GRAND DÉVERSEMENT"
                Label3.Text = "(Provenant d'un petit colis ou une petite fuite d'un grand colis)"
                Label4.Text = "(Provenant d'un grand colis ou de plusieurs petits colis)"
                Label5.Text = "Ensuite PROTÉGER les personnes en aval du vent pendant-"
                Label6.Text = "JOUR"
                Label7.Text = "NUIT"
                Label8.Text = "D'abord ISOLER dans toutes les Directions"
                Label9.Text = "NIP"
                Label10.Text = "NOM DE LA MATIÈRE"
                Label11.Text = "D'abord ISOLER dans toutes les Directions"
                Label12.Text = "NUIT"
                Label13.Text = "JOUR"
                Label14.Text = "Ensuite PROTÉGER les personnes en aval du vent pendant-"

                lblProducts.Text = "Gaz produit(s) lorsque déversé dans l'eau"
                lblProducts.Tag = lblProducts.Text
                btnReturn.Tag = "Pour information seulement"
                m_tipTIH.SetToolTip(Me.Label1, "Généralement, un déversement qui implique" & vbNewLine & _
                    "un petit colis unique (p.ex., un fût de 200 litres ou moins)," & vbNewLine & _
                    "un petit cylindre ou une petite fuite d'un grand colis.")

                m_tipTIH.SetToolTip(Me.Label3, "Généralement, un déversement qui implique" & vbNewLine & _
                    "un petit colis unique (p.ex., un fût de 200 litres ou moins)," & vbNewLine & _
                    "un petit cylindre ou une petite fuite d'un grand colis.")


                m_tipTIH.SetToolTip(Me.Label2, "Généralement, un déversement qui implique" & vbNewLine & _
                    "un grand colis (de plus de 200 litres)" & vbNewLine & _
                    "ou de plusieurs déversements provenant de petits colis.")

                m_tipTIH.SetToolTip(Me.Label4, "Généralement, un déversement qui implique" & vbNewLine & _
                    "un grand colis (de plus de 200 litres)" & vbNewLine & _
                    "ou de plusieurs déversements provenant de petits colis.")

                m_tipTIH.SetToolTip(Me.Label5, "Cliquer pour visualiser le schéma de Distance des Activités de Protection")
                m_tipTIH.SetToolTip(Me.Label8, "Cliquer pour visualiser le schéma de Zone d'Isolation Initiale")
                m_tipTIH.SetToolTip(Me.Label11, "Cliquer pour visualiser le schéma de Zone d'Isolation Initiale")
                m_tipTIH.SetToolTip(Me.Label14, "Cliquer pour visualiser le schéma de Distance des Activités de Protection")
                btnReturn.Text = "Retour"


            ' The Spanish branch follows the same pattern, including both Tag assignments.
            Case "SPA"
                Label1.Text = "DERRAMES PEQUEÑOS"
                Label2.Text = "DERRAMES GRANDES"
                Label3.Text = "(De un envase pequeño o una fuga pequeña de un envase grande)"
                Label4.Text = "(De un envase grande o de muchos envases pequeños)"
                Label5.Text = "Luego, PROTEJA a las Personas en la Dirección del Viento Durante"
                Label6.Text = "DIA"
                Label7.Text = "NOCHE"
                Label8.Text = "Primero AISLAR en Todas las Direcciones"
                Label9.Text = "NIP"
                Label10.Text = "NOMBRE DEL MATERIAL"
                Label11.Text = "Primero AISLAR en Todas las Direcciones"
                Label12.Text = "NOCHE"
                Label13.Text = "DIA"
                Label14.Text = "Luego, PROTEJA a las Personas en la Dirección del Viento Durante"
                lblProducts.Text = "Gas(es) producido(s) cuando es derramado en agua"
                lblProducts.Tag = lblProducts.Text

                btnReturn.Tag = "Para información solamente"
                m_tipTIH.SetToolTip(Me.Label1, "Generalmente, un derrame que involucra un envase pequeño" & vbNewLine & _
                          "(ej. un tambor hasta aproximadamente 200 litros), un cilindro pequeño," & vbNewLine & _
                          "o una fuga pequeña de un envase grande.")
                m_tipTIH.SetToolTip(Me.Label3, "Generalmente, un derrame que involucra un envase pequeño" & vbNewLine & _
                         "(ej. un tambor hasta aproximadamente 200 litros), un cilindro pequeño," & vbNewLine & _
                         "o una fuga pequeña de un envase grande.")
                m_tipTIH.SetToolTip(Me.Label2, "Generalmente, un derrame que involucra un envase grande" & vbNewLine & _
               "(más de 200 litros) o múltiples derrames de muchos" & vbNewLine & _
               "envases pequeños.")
                m_tipTIH.SetToolTip(Me.Label4, "Generalmente, un derrame que involucra un envase grande" & vbNewLine & _
              "(más de 200 litros) o múltiples derrames de muchos" & vbNewLine & _
              "envases pequeños.")

                m_tipTIH.SetToolTip(Me.Label5, "Seleccione para ver la imagen de Zona de Acción Protectora")
                m_tipTIH.SetToolTip(Me.Label8, "Seleccione para ver la imagen de Zona de Aislamiento Inicial")
                m_tipTIH.SetToolTip(Me.Label11, "Seleccione para ver la imagen de Zona de Aislamiento Inicial")
                m_tipTIH.SetToolTip(Me.Label14, "Seleccione para ver la imagen de Zona de Acción Protectora")
                btnReturn.Text = "Volver"

        End Select

    End Sub

    ''' <summary>
    ''' Label8 and Label11 share one flag, so a click on either column's isolate header flips the
    ''' same state. ShowIZone carries no arguments, so the host must read IZoneVisible to learn the
    ''' new state.
    ''' </summary>
    Private Sub Label8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label8.Click
        If m_IZone Then
            m_IZone = False
        Else
            m_IZone = True
        End If
        RaiseEvent ShowIZone()
    End Sub

    ''' <summary>
    ''' This is the large-spill twin of Label8_Click and toggles the same m_IZone flag.
    ''' </summary>
    Private Sub Label11_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label11.Click
        If m_IZone Then
            m_IZone = False
        Else
            m_IZone = True
        End If
        RaiseEvent ShowIZone()
    End Sub
    ''' <summary>
    ''' Lets the host reset the toggle, for example after closing the figure. The next label click
    ''' then flips from that value.
    ''' </summary>
    Public Property IZoneVisible() As Boolean
        Get
            Return m_IZone
        End Get
        Set(ByVal Value As Boolean)
            m_IZone = Value
        End Set
    End Property
    ''' <summary>
    ''' Lets the host read or reset the protective-action figure toggle that Label5 and Label14
    ''' flip.
    ''' </summary>
    Public Property ZoneVisible() As Boolean
        Get
            Return m_Zone
        End Get
        Set(ByVal Value As Boolean)
            m_Zone = Value
        End Set
    End Property

    ''' <summary>
    ''' Label5 and Label14 both toggle m_Zone before raising ShowZone, so the host sees the updated
    ''' ZoneVisible.
    ''' </summary>
    Private Sub Label5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label5.Click
        If m_Zone Then
            m_Zone = False
        Else
            m_Zone = True
        End If
        RaiseEvent ShowZone()
    End Sub

    Private Sub Label14_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label14.Click
        If m_Zone Then
            m_Zone = False
        Else
            m_Zone = True
        End If
        RaiseEvent ShowZone()
    End Sub

    ''' <summary>
    ''' Hiding the button comes first, so a ChangeUnit triggered by the ParentSelected handler sees
    ''' the button hidden and keeps the normal heading.
    ''' </summary>
    Private Sub btnReturn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReturn.Click
        ShowParent = False
        lblProducts.Text = lblProducts.Tag
        RaiseEvent ParentSelected()

    End Sub

    ''' <summary>
    ''' A double-click on a gas hands its clsDangerousGood to the host through ProductSelected. The
    ''' host is expected to display it, for example by setting DangerousGood, ShowParent and
    ''' ChangeUnit.
    ''' </summary>
    Private Sub lstProducts_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstProducts.DoubleClick
        ' An unset Tag compares equal to "" under VB string comparison, so double-click works by
        ' default. Setting any non-empty Tag on the list disables it.
        If lstProducts.Tag = "" Then

            Dim selectedGood As clsDangerousGood
            ' A double-click on empty list space leaves SelectedItem as Nothing, and no event is
            ' raised.
            If Not (lstProducts.SelectedItem Is Nothing) Then
                selectedGood = DirectCast(lstProducts.SelectedItem, ListDG).DangerousGood
                RaiseEvent ProductSelected(selectedGood)


            End If
        End If
    End Sub


End Class
