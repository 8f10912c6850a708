Imports WELVITIA

''' <summary>
''' Starts the main window as My.Application does, from the program's folder, over copies of its
''' data file and settings file in a folder of its own.
''' </summary>
Friend Module MainWindow

    Function StartMainWindow(Optional ByVal language As String = "ENG") As frmMain
        Dim folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(folder)
        File.Copy(Path.Combine(Application.StartupPath, "ERG2008.sdf"), Path.Combine(folder, "ERG2008.sdf"))
        File.WriteAllText(Path.Combine(folder, "ERG2008.xml"), File.ReadAllText(Path.Combine(Application.StartupPath, "ERG2008.xml")).Replace(">ENG<", ">" & language & "<"))
        Environment.CurrentDirectory = folder
        Return ShowMainWindow()
    End Function

    ''' <summary>
    ''' Closes the main window and starts it again over the same files.
    ''' </summary>
    Function RestartMainWindow(ByVal form As frmMain) As frmMain
        CloseMainWindow(form)
        Return ShowMainWindow()
    End Function

    Private Function ShowMainWindow() As frmMain
        CloseOpenForms()
        Dim form As frmMain = WELVITIA.My.MyProject.Forms.frmMain
        form.Show()
        WaitForGuidePages(form)
        Return form
    End Function

    ''' <summary>
    ''' The guide pages load in the background; the language menu opens when they are in.
    ''' </summary>
    Sub WaitForGuidePages(ByVal form As frmMain)
        Do Until form.EnglishToolStripMenuItem.Enabled Or form.FrenchToolStripMenuItem.Enabled Or form.SpanishToolStripMenuItem.Enabled
            Application.DoEvents()
        Loop
    End Sub

    ''' <summary>
    ''' Closes the main window and disposes the forms it leaves open, whose finalizers would
    ''' otherwise fail under Mono when the tests end. A new start does the same for a window that a
    ''' failed test left open.
    ''' </summary>
    Sub CloseMainWindow(ByVal form As frmMain)
        form.Close()
        CloseOpenForms()
        AnsweredBoxes.ForEach(Sub(box) box.Dispose())
        AnsweredBoxes.Clear()
    End Sub

    Private Sub CloseOpenForms()
        For Each openForm As Form In Application.OpenForms.Cast(Of Form).ToList
            openForm.Dispose()
        Next
    End Sub

End Module
