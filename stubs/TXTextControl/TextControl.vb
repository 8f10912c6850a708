' Stand-in for TX Text Control, which can't be had here. It holds only the types and members that
' WELVITIA uses and is built on Mono's RichTextBox: it shows RTF documents, raises
' HypertextLinkClicked for the links in them and prints the open document as plain text.
Imports System.Drawing.Printing

Namespace TXTextControl

    Public Enum StreamType
        RichTextFormat
    End Enum

    Public Enum EditMode
        [ReadOnly]
        EditReadOnly
    End Enum

    Public Enum ViewMode
        DraftView
    End Enum

    Public Enum BorderStyle
        None
    End Enum

    Public Class PageMargins
        Public Left, Top, Right, Bottom As Integer

        Public Sub New(ByVal left As Integer, ByVal top As Integer, ByVal right As Integer, ByVal bottom As Integer)
            Me.Left = left
            Me.Top = top
            Me.Right = right
            Me.Bottom = bottom
        End Sub
    End Class

    Public Class ListFormat
        Public Property CharAfterNumber As String
        Public Property HangingIndent As Integer
    End Class

    Public Class ParagraphFormat
        Public Property AbsoluteLineSpacing As Integer
    End Class

    Public Class Selection
        Public Property FontName As String
        Public Property FontSize As Long
        Public Property ForeColor As Color
        Public Property FormattingStyle As String
        Public Property ListFormat As ListFormat
        Public Property ParagraphFormat As ParagraphFormat
        Public Property Text As String
        Public Property TextBackColor As Color
    End Class

    Public Class HypertextLink
        Public Property Target As String
    End Class

    Public Class HypertextLinkEventArgs
        Inherits EventArgs
        Public Property HypertextLink As New HypertextLink
    End Class

    Public Class LineCollection
        Public Property Count As Integer
    End Class

    Public Class TextControl
        Inherits RichTextBox

        Public Event HypertextLinkClicked(ByVal sender As Object, ByVal e As HypertextLinkEventArgs)

        Public Property PageMargins As New PageMargins(0, 0, 0, 0)
        Public Property ViewMode As ViewMode
        Public Property AllowUndo As Boolean
        Public Property Selection As New Selection
        ' Both edit modes WELVITIA sets are read-only.
        Public Property EditMode As EditMode
        Private printFrom As Integer

        Public Sub New()
            DetectUrls = True
            MyBase.ReadOnly = True
        End Sub

        Public Shadows WriteOnly Property BorderStyle As BorderStyle
            Set(ByVal value As BorderStyle)
                MyBase.BorderStyle = Windows.Forms.BorderStyle.None
            End Set
        End Property

        ' A document always has at least one line, even when it is empty.
        Public Shadows ReadOnly Property Lines As LineCollection
            Get
                Return New LineCollection With {.Count = Math.Max(1, MyBase.Lines.Length)}
            End Get
        End Property

        Public Sub Load(ByVal path As String, ByVal type As StreamType)
            LoadFile(path, RichTextBoxStreamType.RichText)
        End Sub

        ''' <summary>
        ''' Prints the open document through the given document, which keeps printing it, for
        ''' example into a print preview, until Print is called with another document.
        ''' </summary>
        Public Sub Print(ByVal document As PrintDocument)
            RemoveHandler document.BeginPrint, AddressOf BeginPrint
            RemoveHandler document.PrintPage, AddressOf PrintPage
            AddHandler document.BeginPrint, AddressOf BeginPrint
            AddHandler document.PrintPage, AddressOf PrintPage
            document.DefaultPageSettings.Margins = New Margins(PageMargins.Left, PageMargins.Right, PageMargins.Top, PageMargins.Bottom)
            document.Print()
        End Sub

        Private Sub BeginPrint(ByVal sender As Object, ByVal e As PrintEventArgs)
            printFrom = 0
        End Sub

        Private Sub PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs)
            Dim fitted, lines As Integer
            Dim rest As String = Text.Substring(printFrom)
            e.Graphics.MeasureString(rest, Font, e.MarginBounds.Size, StringFormat.GenericTypographic, fitted, lines)
            e.Graphics.DrawString(rest.Substring(0, fitted), Font, Brushes.Black, e.MarginBounds, StringFormat.GenericTypographic)
            printFrom += fitted
            e.HasMorePages = printFrom < Text.Length
        End Sub

        Protected Overrides Sub OnLinkClicked(ByVal e As LinkClickedEventArgs)
            Dim args As New HypertextLinkEventArgs
            args.HypertextLink.Target = e.LinkText
            RaiseEvent HypertextLinkClicked(Me, args)
        End Sub

    End Class

End Namespace
