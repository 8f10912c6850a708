Imports System.Drawing.Printing

''' <summary>
''' A RichTextBox that prints its own text one page at a time, below the pictures pasted into it.
''' </summary>
Public Class RichTextBoxPrintCtrl
    Inherits RichTextBox

    Private pictures As New List(Of Image)

    ''' <summary>
    ''' Adds a picture, printed above the text in the order pasted; new text drops the pictures.
    ''' </summary>
    Public Overloads Sub Paste(ByVal picture As Image)
        pictures.Add(picture)
    End Sub

    Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
        pictures.Clear()
        MyBase.OnTextChanged(e)
    End Sub

    ''' <summary>
    ''' Draws the text from charFrom up to charTo within e's margins, the pictures first on the page
    ''' that starts the text, and returns the index of the first character that did not fit.
    ''' </summary>
    Public Function Print(ByVal charFrom As Integer, ByVal charTo As Integer, ByVal e As PrintPageEventArgs) As Integer
        Dim fitted, lines As Integer
        Dim area As RectangleF = e.MarginBounds
        Dim pageText As String = Text.Substring(charFrom, charTo - charFrom)

        If charFrom = 0 Then
            For Each picture As Image In pictures
                e.Graphics.DrawImage(picture, area.Left, area.Top, picture.Width, picture.Height)
                area.Y += picture.Height
                area.Height -= picture.Height
            Next
        End If
        e.Graphics.MeasureString(pageText, Font, area.Size, StringFormat.GenericTypographic, fitted, lines)
        e.Graphics.DrawString(pageText.Substring(0, fitted), Font, Brushes.Black, area, StringFormat.GenericTypographic)
        Return charFrom + fitted
    End Function

End Class
