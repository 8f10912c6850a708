''' <summary>
''' Data holder for one material as it passes between name lookups, history entries and TIH distance
''' queries.
''' </summary>
Public Class clsDangerousGood
    Public DangerID As String = ""
    Public Name As String = ""
    Public GuideNumber As String = ""
    Public UN As String = ""
    ''' <summary>
    ''' The TIH, Weapon, Water and Spilled flags are read by clsWELVITIAData.GetTIHInfo to choose
    ''' which circumstance row applies; the order of precedence is described there.
    ''' </summary>
    Public TIH As Boolean
    Public Weapon As Boolean
    Public Water As Boolean
    Public Spilled As Boolean
    Public Polymerization As Boolean
    ''' <summary>
    ''' Created along with the object, so GetTIHInfo can fill in its fields without creating it
    ''' first.
    ''' </summary>
    Public TIHInfo As New clsTIHInfo
    Public Symbol As String = ""
    Public Gas As New Collection
    Public Language As String = ""
    ''' <summary>
    ''' Builds display text: "history" gives the name with the ID and guide number in the chosen
    ''' language, and "tih" gives the bare name; any other instance or language value returns an
    ''' empty string.
    ''' </summary>
    Public Overloads Function ToString(Optional ByVal instance As String = "tih", Optional ByVal language As String = "ENG") As String
        Dim returnString As String = ""
        Select Case instance
            Case "history"
                Select Case language
                    Case "ENG"
                        ' A UN value of "-1" means the material has no ID number, so only the
                        ' guide number is shown; for example, Name "X", UN "1234", Guide "120"
                        ' gives "X ( ID No. 1234, Guide No. 120)".
                        If Me.UN <> "-1" Then
                            ' When Polymerization is set, ", P" is added just before the closing
                            ' parenthesis.
                            returnString = Me.Name & " ( ID No. " & Me.UN & ", Guide No. " & Me.GuideNumber & IIf(Polymerization = True, ", P", "") & ")"
                        Else
                            returnString = Me.Name & " ( Guide No. " & Me.GuideNumber & IIf(Polymerization = True, ", P", "") & ")"
                        End If
                    Case "FRA"
                        If Me.UN <> "-1" Then
                            returnString = Me.Name & " ( NIP " & Me.UN & ", Guide " & Me.GuideNumber & IIf(Polymerization = True, ", P", "") & ")"
                        Else
                            returnString = Me.Name & " ( Guide " & Me.GuideNumber & IIf(Polymerization = True, ", P", "") & ")"
                        End If
                    Case "SPA"
                        If Me.UN <> "-1" Then
                            returnString = Me.Name & " ( NIP " & Me.UN & ", Número de guía " & Me.GuideNumber & IIf(Polymerization = True, ", P", "") & ")"
                        Else
                            returnString = Me.Name & " ( Número de guía " & Me.GuideNumber & IIf(Polymerization = True, ", P", "") & ")"
                        End If
                End Select
            Case "tih"
                returnString = Name
        End Select
        Return returnString
    End Function
End Class
