Option Explicit On 
Imports System.Math
Imports Microsoft.VisualBasic.ControlChars
Imports TXTextControl
Imports System.Data.OleDb
Imports ERGclsUtilities
Imports System.Drawing.Printing

''' <summary>
''' Turns a stored hazard code into an icon from ImageList1 on the default frmMain instance and
''' tints the cell; codes are matched as strings.
''' </summary>
Public Class clsStatusCell
    Inherits DataGridViewImageCell

    Dim cellImage As Image

    Public Sub New()

        ' The stored data is a code string; only the formatted value is an Image, matching the
        ' column's Image type.
        ValueType = GetType(String)

    End Sub

    ''' <summary>
    ''' Runs on each paint, so the icon always follows the current value; cellStyle is ByRef, so
    ''' colour changes apply to this cell's drawing. For example, value "1" gives water.gif on the
    ''' green background, while "5" or DBNull gives blank.gif and leaves the style unchanged.
    ''' </summary>
    Protected Overrides Function GetFormattedValue(ByVal value As Object, _
        ByVal rowIndex As Integer, ByRef cellStyle As DataGridViewCellStyle, _
        ByVal valueTypeConverter As System.ComponentModel.TypeConverter, _
        ByVal formattedValueTypeConverter As System.ComponentModel.TypeConverter, _
        ByVal context As DataGridViewDataErrorContexts) As Object

        If Not value Is DBNull.Value Then


            Select Case value
                ' Codes 0 and 2 share the same icon.
                Case "0", "2"
                    cellImage = frmMain.ImageList1.Images.Item("tih.gif")
                    cellStyle.BackColor = Color.FromArgb(153, 204, 153)
                    cellStyle.SelectionBackColor = Color.DarkSeaGreen
                Case "1"
                    cellImage = frmMain.ImageList1.Images.Item("water.gif")
                    cellStyle.BackColor = Color.FromArgb(153, 204, 153)
                    cellStyle.SelectionBackColor = Color.DarkSeaGreen
                Case "3"
                    cellImage = frmMain.ImageList1.Images.Item("chemical.gif")
                    cellStyle.BackColor = Color.FromArgb(153, 204, 153)
                    cellStyle.SelectionBackColor = Color.DarkSeaGreen
                Case Else
                    cellImage = frmMain.ImageList1.Images.Item("blank.gif")
            End Select

        Else

            cellImage = frmMain.ImageList1.Images.Item("blank.gif")

        End If

        ' cellImage holds only the latest result and is rebuilt on every call.
        Return cellImage

    End Function

End Class

Public Class clsStatusColumn
    Inherits DataGridViewImageColumn

    Public Sub New()
        ' Each new row's status cell is cloned from this template, so the code-to-icon mapping
        ' covers the whole column.
        CellTemplate = New clsStatusCell
        DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Me.ValueType = GetType(Image)
    End Sub

End Class

Public Class clsTOCEntry

    Public DisplayText As String
    Public EntryEvent As String
    Public Title As Boolean
    ''' <summary>
    ''' Unless set, entries are not indented and are drawn in black.
    ''' </summary>
    Public Indent As Boolean = False
    Public Colour As Color = Color.Black

End Class

Public Class clsCriteria

    Public SearchCriteria As String
    Public DisplayCriteria As String
    Public SearchOperation As String
    Public SearchField As String

End Class

''' <summary>
''' Position is given as a panel number plus X and Y coordinates within it.
''' </summary>
Public Class clsERGLabel
    Public ERGLabelText As String
    Public ERGSize As Size
    Public ERGPanel As Integer
    Public ERGXCoord As Integer
    Public ERGYCoord As Integer
    Public ERGBold As Boolean
    Public ERGFontSize As Single
    Public ERGCentered As Boolean

End Class

''' <summary>
''' Holds two sizes for the same image, along with the guide number it belongs to.
''' </summary>
Public Class clsERGImage
    Public ERGImage As Image
    Public ERGLarge As Size
    Public ERGSmall As Size
    Public ERGPanel As Integer
    Public ERGXCoord As Integer
    Public ERGYCoord As Integer
    Public ERGGuideNumber As String

End Class
