Imports System.Reflection
Imports WELVITIA

''' <summary>
''' Raises the events that a user's clicks and keys raise, and answers the message boxes they open.
''' </summary>
Friend Module Ui

    ''' <summary>
    ''' Calls a control's protected On... method, which raises its event to the handlers the form joined.
    ''' </summary>
    Sub Raise(ByVal target As Object, ByVal method As String, ByVal e As EventArgs)
        target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(target, {e})
        Application.DoEvents()
    End Sub

    Sub DoubleClickCell(ByVal grid As DataGridView, ByVal column As Integer, ByVal row As Integer)
        Raise(grid, "OnCellMouseDoubleClick", New DataGridViewCellMouseEventArgs(column, row, 1, 1, New MouseEventArgs(MouseButtons.Left, 2, 1, 1, 0)))
    End Sub

    Sub TypeSearch(ByVal form As frmMain, ByVal text As String)
        form.tstxtSearch.Text = text
        Raise(form.tstxtSearch, "OnKeyUp", New KeyEventArgs(Keys.A))
    End Sub

    Sub ClickNode(ByVal tree As TreeView, ByVal node As TreeNode, ByVal button As MouseButtons)
        Raise(tree, "OnMouseDown", New MouseEventArgs(button, 1, node.Bounds.X + 2, node.Bounds.Y + 2, 0))
    End Sub

    ''' <summary>
    ''' The message boxes answered, disposed with the main window: Mono fails to finalize the forms
    ''' that the program leaves undisposed.
    ''' </summary>
    Friend ReadOnly AnsweredBoxes As New List(Of Form)

    ''' <summary>
    ''' Runs the action and answers each message box it shows, in order, with its accept (True) or
    ''' cancel (False) button; returns their texts.
    ''' </summary>
    Function Answering(ByVal answers() As Boolean, ByVal action As Action) As List(Of String)
        Dim texts As New List(Of String)
        Dim pending As New Queue(Of Boolean)(answers)
        Dim answerer As New Timer With {.Interval = 50}
        AddHandler answerer.Tick,
            Sub(sender, e)
                ' A box shown with ShowDialog has no result until it is answered.
                For Each box As frmMessageBox In Application.OpenForms.OfType(Of frmMessageBox).Where(Function(f) f.Visible And f.DialogResult = DialogResult.None).ToList
                    texts.Add(box.txtMessage.Text)
                    AnsweredBoxes.Add(box)
                    If pending.Dequeue() Then box.btnAccept.PerformClick() Else box.btnCancel.PerformClick()
                Next
            End Sub
        answerer.Start()
        Try
            action()
        Finally
            answerer.Dispose()
        End Try
        Return texts
    End Function

    ''' <summary>
    ''' Runs the action and closes each print preview it shows, after pressing its print button
    ''' when asked; returns how many it showed.
    ''' </summary>
    Function Previewing(ByVal action As Action, Optional ByVal pressPrint As Boolean = False) As Integer
        Dim shown As Integer
        Dim closer As New Timer With {.Interval = 50}
        AddHandler closer.Tick,
            Sub(sender, e)
                For Each preview As PrintPreviewDialog In Application.OpenForms.OfType(Of PrintPreviewDialog).Where(Function(f) f.Visible).ToList
                    shown += 1
                    If pressPrint Then
                        ' Drawn as the user sees it, then the first button of Mono's tool bar.
                        Dim buttons As ToolBar = CType(preview.Controls(0), ToolBar)
                        preview.PrintPreviewControl.InvalidatePreview()
                        preview.Refresh()
                        Raise(buttons, "OnButtonClick", New ToolBarButtonClickEventArgs(buttons.Buttons(0)))
                    End If
                    preview.Close()
                Next
            End Sub
        closer.Start()
        Try
            action()
        Finally
            closer.Dispose()
        End Try
        Return shown
    End Function

    ''' <summary>
    ''' The pages that a document prints, as the print preview draws them.
    ''' </summary>
    Function PrintedPages(ByVal document As Printing.PrintDocument) As Bitmap()
        Dim controller As New Printing.PreviewPrintController
        document.PrintController = controller
        document.Print()
        Return controller.GetPreviewPageInfo().Select(Function(page) CType(page.Image, Bitmap)).ToArray
    End Function

    Function VisibleColumns(ByVal grid As DataGridView) As String()
        Return grid.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).Select(Function(c) c.Name).ToArray
    End Function

    Function Column(ByVal grid As DataGridView, ByVal name As String) As List(Of String)
        Return grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(name).Value.ToString).ToList
    End Function

End Module
