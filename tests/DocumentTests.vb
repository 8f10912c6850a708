' Drives the main window through its table of contents, placard panels, print previews, help menu,
' exit item and document links, and checks which tab, panel, text or printed page each action
' leaves. Every test starts the main window, sometimes in a given language, and closes it at its
' end. Controls are driven either by clicking buttons and menu items or by passing the name of a
' control's protected On-method and its event arguments to Raise. Printing tests count preview
' pages and read pixels of the rendered bitmaps, so they depend on the guide page layout and the
' print documents' margins.
Imports WELVITIA

''' <summary>
''' Table of contents, placards, printing, help, quit and links.
''' </summary>
Public Class DocumentTests

    ''' <summary>
    ''' Finds the table-of-contents label whose Tag ends with the given text, so a test can name an
    ''' entry by its document file or panel key alone; First throws when no label matches, and Cast
    ''' throws if the panel holds a control that is not a Label.
    ''' </summary>
    Private Function Entry(ByVal form As frmMain, ByVal tag As String) As Label
        Return form.pnlTOC.Controls.Cast(Of Label).First(Function(l) l.Tag.ToString.EndsWith(tag))
    End Function

    <Fact>
    Public Sub TableOfContentsOpensDocumentsAndSwitchesTabs()
        ' French is chosen so the assertions also check translated text in the document viewer and
        ' the floating label.
        Dim form As frmMain = StartMainWindow("FRA")
        form.TabControl1.SelectedTab = form.tabWhitePages
        Raise(form.TabControl1, "OnClick", EventArgs.Empty)
        Assert.Contains("Rechercher une matière par nom ou NIP", form.txtxtDocument.Text)

        Raise(Entry(form, "glossary.rtf"), "OnClick", EventArgs.Empty)
        Assert.StartsWith("Glossaire", form.txtxtDocument.Text)

        ' These entries load no document: rail moves to the placards tab with the rail panel
        ' shown, yellow to the search tab coloured yellow, and tiipad to the TIH tab.
        Raise(Entry(form, "rail"), "OnClick", EventArgs.Empty)
        Assert.Same(form.tabPlacards, form.TabControl1.SelectedTab)
        Assert.True(form.pnlRail.Visible)
        Raise(Entry(form, "yellow"), "OnClick", EventArgs.Empty)
        Assert.Same(form.tabSearch, form.TabControl1.SelectedTab)
        Assert.Equal(Color.Yellow, form.tabSearch.BackColor)
        Raise(Entry(form, "tiipad"), "OnClick", EventArgs.Empty)
        Assert.Same(form.tabTIH, form.TabControl1.SelectedTab)

        ' The floating label copies the entry hovered and acts like it.
        form.TabControl1.SelectedTab = form.tabWhitePages
        Raise(Entry(form, "safety.rtf"), "OnMouseHover", EventArgs.Empty)
        Assert.True(form.lblFloat.Visible)
        Assert.Equal("Précautions en matière de sécurité", form.lblFloat.Text)
        Raise(form.lblFloat, "OnClick", EventArgs.Empty)
        Assert.False(form.lblFloat.Visible)
        Assert.StartsWith("Précautions en matière de sécurité", form.txtxtDocument.Text)
        CloseMainWindow(form)
    End Sub

    <Fact>
    Public Sub PlacardPanelsShowEnlargeAndOpenGuides()
        Dim form As frmMain = StartMainWindow()
        ' The road button selects the placards tab and shows the road panel in place of the first
        ' placards panel; btnPlacards2 then fills the second panel with two pictures.
        form.tsbtnRoad.PerformClick()
        Assert.Same(form.tabPlacards, form.TabControl1.SelectedTab)
        Assert.True(form.pnlRoad.Visible And Not form.pnlPlacards1.Visible)
        form.btnPlacards2.PerformClick()
        Assert.Equal(2, form.pnlPlacards2.Controls.OfType(Of PictureControl.ucPic).Count)
        form.tsbtnPlacards.PerformClick()
        Assert.True(form.pnlPlacards1.Visible And Not form.pnlPlacards2.Visible)

        Dim placard As PictureControl.ucPic = form.pnlPlacards1.Controls.OfType(Of PictureControl.ucPic).First
        ' Assert.Same shows that picLarge is given the placard's own Image object; a left
        ' mouse-down then raises the placard's PictureLeftClick event exactly once.
        Raise(placard.picOne, "OnMouseHover", EventArgs.Empty)
        Assert.True(form.picLarge.Visible)
        Assert.Same(placard.Picture, form.picLarge.Image)
        Dim leftClicks As Integer
        AddHandler placard.PictureLeftClick, Sub(sender, e) leftClicks += 1
        Raise(placard.picOne, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))
        Assert.Equal(1, leftClicks)
        Dim label As Label = form.pnlPlacards1.Controls.OfType(Of Label).First
        Raise(label, "OnMouseHover", EventArgs.Empty)
        Assert.True(form.lblTextLarge.Visible)
        Assert.Equal("Sample placards and the guides to use", form.lblTextLarge.Text)

        ' An image of no guide opens nothing.
        form.btnRail.PerformClick()
        ' Single requires the rail panel to hold exactly one picture; double-clicking it leaves
        ' the placards tab selected.
        Raise(form.pnlRail.Controls.OfType(Of PictureControl.ucPic).Single.picOne, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 1, 1, 0))
        Assert.Same(form.tabPlacards, form.TabControl1.SelectedTab)

        Raise(placard.picOne, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 1, 1, 0))
        Assert.Same(form.tabGuidePage, form.TabControl1.SelectedTab)
        Assert.Equal("GUIDE 128", form.UcGuidePageTitle1.Title)

        ' The last placard is hovered first so that picLarge holds its picture; double-clicking
        ' picLarge then opens guide 153, the guide of that last placard.
        form.tsbtnPlacards.PerformClick()
        Raise(form.pnlPlacards1.Controls.OfType(Of PictureControl.ucPic).Last.picOne, "OnMouseHover", EventArgs.Empty)
        Raise(form.picLarge, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 1, 1, 0))
        Assert.Equal("GUIDE 153", form.UcGuidePageTitle1.Title)
        CloseMainWindow(form)
    End Sub

    <Fact>
    Public Sub PrintsTheGuidePageWithItsPictures()
        Dim form As frmMain = StartMainWindow()
        ' Opening a guide page from the first TIH row puts it on screen before the print item is
        ' clicked; the preview then yields one page of pdocGuide.
        DoubleClickCell(form.dgvTIH, 0, 0)
        Assert.Equal(1, Previewing(Sub() form.PrintToolStripMenuItem.PerformClick()))

        Dim page As Bitmap = PrintedPages(form.pdocGuide).Single
        Dim margins As Printing.Margins = form.pdocGuide.DefaultPageSettings.Margins
        ' The TIH panel's green, then the title's orange above the text.
        Assert.Equal(form.UcTIH1.BackColor.ToArgb, page.GetPixel(margins.Left + 5, margins.Top + 5).ToArgb)
        ' The second pixel is 10 pixels in from the title's right end and 10 below the TIH panel's
        ' height; for a left margin of 100 and a title 600 wide, x is 100 + 600 - 10 = 690.
        Assert.Equal(form.UcGuidePageTitle1.BackColor.ToArgb, page.GetPixel(margins.Left + form.UcGuidePageTitle1.Width - 10, margins.Top + form.UcTIH1.Height + 10).ToArgb)
        CloseMainWindow(form)
    End Sub

    <Fact>
    Public Sub PreviewPrintButtonPrintsTheGuidePageOnce()
        Dim form As frmMain = StartMainWindow()
        DoubleClickCell(form.dgvTIH, 0, 0)
        Dim printed As Integer
        ' EndPrint is raised for the preview render as well, so runs whose PrintController reports
        ' IsPreview are not counted; pressing print in the preview must give exactly one real
        ' print.
        AddHandler form.pdocGuide.EndPrint, Sub(sender, e) printed += If(form.pdocGuide.PrintController.IsPreview, 0, 1)
        Previewing(Sub() form.PrintToolStripMenuItem.PerformClick(), pressPrint:=True)
        Assert.Equal(1, printed)
        CloseMainWindow(form)
    End Sub

    <Fact>
    Public Sub PrintsTheOpenDocument()
        Dim form As frmMain = StartMainWindow()
        form.TabControl1.SelectedTab = form.tabWhitePages
        Raise(Entry(form, "glossary.rtf"), "OnClick", EventArgs.Empty)
        ' With a white-pages document open, printing goes through pdocWhite shown in
        ' ppreviewWhite, and the glossary fits on a single page.
        Assert.Equal(1, Previewing(Sub() form.PrintToolStripMenuItem.PerformClick()))
        Assert.Same(form.pdocWhite, form.ppreviewWhite.Document)
        Assert.Single(PrintedPages(form.pdocWhite))
        CloseMainWindow(form)
    End Sub

    <Fact>
    Public Sub HelpShowsAboutAndHowToUse()
        Dim form As frmMain = StartMainWindow("SPA")
        ' One True answer is queued for the about box; the texts it returns and AnsweredBoxes.Last
        ' give the box's message, caption and icon.
        Dim texts As List(Of String) = Answering({True}, Sub() form.AboutToolStripMenuItem.PerformClick())
        Assert.StartsWith("Versión ", texts.Single)
        Dim about As frmMessageBox = AnsweredBoxes.Last
        Assert.Equal("Acerca de la SELVAZA ERGO 2008", about.Text)
        Assert.NotNull(about.pbIcon.Image)

        form.HowToUseERGToolStripMenuItem.PerformClick()
        ' The how-to-use window is found among the application's open forms; Single requires
        ' exactly one of them.
        Dim useERG As frmUseERG = Application.OpenForms.OfType(Of frmUseERG).Single
        Assert.Equal("Cómo usar ERGO 2008", useERG.Text)
        Assert.StartsWith("Guía del usario GRE2008", useERG.rtbUserGuide.Text)
        CloseMainWindow(form)
    End Sub

    <Fact>
    Public Sub QuitClosesTheProgram()
        Dim form As frmMain = StartMainWindow()
        ' The exit item must dispose the main window itself, which IsDisposed checks, before
        ' CloseMainWindow runs on it as in the other tests.
        form.ExitToolStripMenuItem.PerformClick()
        Assert.True(form.IsDisposed)
        CloseMainWindow(form)
    End Sub

    <Fact>
    Public Sub LinksGoToTheShell()
        Dim form As frmMain = StartMainWindow()
        ' The shell script writes its first argument to browser.url, and BROWSER points at it, so
        ' the link that was opened can be read back from that file.
        Dim browser As String = Path.GetFullPath("browser")
        File.WriteAllText(browser, "#!/bin/sh" & vbLf & "echo ""$1"" > """ & browser & ".url""" & vbLf)
        Diagnostics.Process.Start("chmod", "+x " & browser).WaitForExit()
        Environment.SetEnvironmentVariable("BROWSER", browser)

        ' The text control's OnLinkClicked override turns this into HypertextLinkClicked with the
        ' link text as its Target.
        Raise(form.txtxtDocument, "OnLinkClicked", New LinkClickedEventArgs("https://www.example.org"))
        ' The script runs in its own process, so the file is polled every 100 ms for up to 10
        ' seconds; if it never appears, ReadAllText throws. The expected text ends in vbLf because
        ' echo adds a newline.
        Dim waitUntil As Date = Now.AddSeconds(10)
        Do Until File.Exists(browser & ".url") Or Now > waitUntil
            Threading.Thread.Sleep(100)
        Loop
        Assert.Equal("https://www.example.org" & vbLf, File.ReadAllText(browser & ".url"))
        CloseMainWindow(form)
    End Sub

End Class
