''' <summary>
''' Builds guide pages from the "orange" table, turning each matching row into one sentence.
''' </summary>
Public Class clsGuidePageData
    Private GuideDataTable As DataTable
    Private Language As String
    Public Sub New(ByVal OrangeTable As DataTable, ByVal selectedLanguage As String)
        ' GetGuidePage does not read this field; its Language parameter has the same name and
        ' hides the field inside that method.
        Me.Language = selectedLanguage
        Me.GuideDataTable = OrangeTable
    End Sub

    ''' <summary>
    ''' Filters by guide number and language, takes the subtitle from the first matching row, and
    ''' turns every matching row into a sentence in table order.
    ''' </summary>
    Public Function GetGuidePage(ByVal GuideNumber As String, ByVal Language As String) As clsGuidePage
        Try
            ' If no row matches, Rows(0) throws and the error is rethrown as -13010 with the guide
            ' number. The subtitle is read by column index 1, so the column order of the orange
            ' table matters.
            Dim guideView As New DataView(GuideDataTable)
            Dim guideRow As DataRow
            Dim guideSentence As clsGuideSentence
            Dim tempTable As DataTable
            Dim returnGuidePage As New clsGuidePage
            'Set the row filter to select the right guide
            guideView.RowFilter = "guide_number_cd ='" & GuideNumber & "' and language_cd ='" & Language & "'"
            'Turn the view back to a table to loop through with a new dataview
            tempTable = guideView.ToTable
            'set the guidepage subtitle
            returnGuidePage.subTitle = tempTable.Rows(0).Item(1).ToString

            For Each guideRow In tempTable.Rows
                guideSentence = New clsGuideSentence
                guideSentence.Category = guideRow.Item("category_txt").ToString
                guideSentence.SubCategory = guideRow.Item("sub_category_txt").ToString
                guideSentence.GroupText = guideRow.Item("detail_group_txt").ToString
                guideSentence.Sentence = guideRow.Item("detail_txt").ToString
                ' A flag is True only when the column reads "1"; any other value, including empty,
                ' gives False.
                guideSentence.Bullet = IIf(guideRow.Item("bullet_ind").ToString = "1", True, False)
                guideSentence.Bold = IIf(guideRow.Item("bold_ind").ToString = "1", True, False)
                guideSentence.Footnote = guideRow.Item("footnote_cd").ToString

                returnGuidePage.GuideSentences.Add(guideSentence)
            Next

            guideView = Nothing
            guideRow = Nothing
            guideSentence = Nothing
            tempTable = Nothing

            Return returnGuidePage
        Catch ex As Exception
            ' The error wording follows the Language parameter, not the value stored by the
            ' constructor.
            Select Case Language
                Case "ENG"
                    Throw New Exception("-13010: An error occured while retrieving a guide page, guide number: " & GuideNumber & ", " & ex.Message)
                Case "FRA"
                    Throw New Exception("-13010: Une erreur s'est produite lors de la lecture d'une page d'orienter, numéro du guide: " & GuideNumber & ", " & ex.Message)
                Case "SPA"
                    Throw New Exception("-13010: Se ha producido un error a la hora de buscar una guía página, número de guía: " & GuideNumber & ", " & ex.Message)
            End Select

        End Try
    End Function
End Class
