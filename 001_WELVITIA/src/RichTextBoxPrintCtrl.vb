Imports System.Drawing.Printing

''' <summary>
''' A RichTextBox that prints its own text one page at a time.
''' </summary>
Public Class RichTextBoxPrintCtrl
    Inherits RichTextBox

    ''' <summary>
    ''' Draws the text from charFrom up to charTo within e's margins and returns the index of the
    ''' first character that did not fit on the page.
    ''' </summary>
    Public Function Print(ByVal charFrom As Integer, ByVal charTo As Integer, ByVal e As PrintPageEventArgs) As Integer
        Dim fitted, lines As Integer
        Dim pageText As String = Text.Substring(charFrom, charTo - charFrom)

        e.Graphics.MeasureString(pageText, Font, e.MarginBounds.Size, StringFormat.GenericTypographic, fitted, lines)
        e.Graphics.DrawString(pageText.Substring(0, fitted), Font, Brushes.Black, e.MarginBounds, StringFormat.GenericTypographic)
        Return charFrom + fitted
    End Function

End Class
