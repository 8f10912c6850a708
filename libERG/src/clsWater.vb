''' <summary>
''' Loads the water-reactive materials for one language, each row with up to three gases it gives
''' off in water, and keeps each material with its gases in GasArray, keyed by UN number, guide
''' number and name without apostrophes.
''' </summary>
Public Class clsWater

    Private WaterDataTable As DataTable
    Private WaterGasArray As New Collection

    Public Sub New(ByRef ERGData As libTDGData.clsTDGData, ByVal selectedLanguage As String, ByVal Material As clsMaterial)
        Dim waterMaterial As clsDangerousGood

        If String.Compare(selectedLanguage, "ENG") = 0 OrElse _
           String.Compare(selectedLanguage, "FRA") = 0 OrElse _
           String.Compare(selectedLanguage, "SPA") = 0 Then
            Try
                WaterDataTable = ERGData.GetDataTable(My.Settings.WaterSQL & " where language_cd='" & selectedLanguage & "'")
                WaterDataTable.TableName = "water"

                For Each waterRow As DataRow In WaterDataTable.Rows
                    waterMaterial = New clsDangerousGood
                    waterMaterial.DangerID = waterRow("dangerous_good_id").ToString
                    waterMaterial.UN = waterRow("un_number").ToString
                    waterMaterial.GuideNumber = waterRow("guide_number_cd").ToString
                    waterMaterial.Name = waterRow("dangerous_good_name_txt").ToString
                    ' An empty gas column is DBNull and adds no gas.
                    For gas As Integer = 1 To 3
                        If Not waterRow("gasDGID_" & gas) Is DBNull.Value Then
                            waterMaterial.Gas.Add(Material.GetMaterialInfo(waterRow("gasDGID_" & gas).ToString))
                        End If
                    Next
                    WaterGasArray.Add(waterMaterial, waterMaterial.UN & waterMaterial.GuideNumber & waterMaterial.Name.Replace("'", ""))
                Next
            Catch ex As Exception
                Select Case selectedLanguage
                    Case "ENG"
                        Throw New Exception("-21010: An error occured while retrieving the water reactive materials, " & ex.Message)
                    Case "FRA"
                        Throw New Exception("-21010: Une erreur s'est produite lors de la récupération des matières réagissant à l'eau, " & ex.Message)
                    Case "SPA"
                        Throw New Exception("-21010: Se ha producido un error a la hora de buscar los materiales reactivos al agua, " & ex.Message)
                End Select
            End Try
        Else
            Throw New Exception("-21011: An error occured while retrieving the water reactive materials, an invalid language was specified")
        End If
    End Sub

    Public ReadOnly Property GetWaterTable() As DataTable
        Get
            Return WaterDataTable
        End Get
    End Property

    ''' <summary>
    ''' Holds one clsDangerousGood per water-reactive material; its Gas collection holds the gases
    ''' as clsMaterial.GetMaterialInfo returns them.
    ''' </summary>
    Public ReadOnly Property GasArray() As Collection
        Get
            Return WaterGasArray
        End Get
    End Property

End Class
