''' <summary>
''' Loads the images table using a query kept in application settings and names it "images" for the
''' shared dataset.
''' </summary>
Public Class clsERGImages
    Private ImagesDataTable As DataTable
    Public Sub New(ByRef ERGData As libTDGData.clsTDGData, ByVal selectedLanguage As String)
        ' No language filter is added to this query, unlike the footnote query, so the rows come
        ' back exactly as the settings query returns them.
        Dim query As String = My.Settings.ImagesSQL.ToString
        Try
            ImagesDataTable = ERGData.GetDataTable(query)
            ImagesDataTable.TableName = "images"
        Catch ex As Exception
            Select Case selectedLanguage
                Case "ENG"
                    Throw New Exception("-12010: An error occured while retrieving the list of images, " & ex.Message)
                Case "FRA"
                    Throw New Exception("-12010: Une erreur s'est produite lors de la récupération de la liste des images, " & ex.Message)
                Case "SPA"
                    Throw New Exception("-12010: Se ha producido un error a la hora de buscar la lista de imágenes, " & ex.Message)
            End Select
        End Try
        query = Nothing
    End Sub
    Public ReadOnly Property GetImagesTable As DataTable
        Get
            Return Me.ImagesDataTable
        End Get
    End Property
End Class
