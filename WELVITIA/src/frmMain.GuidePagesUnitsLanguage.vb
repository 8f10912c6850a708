Imports System.Text
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Renders the guide page for a material: it takes the page's sentences from the preloaded
    ''' guidePages cache once the background load has finished, and otherwise reads them from
    ''' WELVITIAData. It then decides whether the TIH panel is shown, warns about gases from
    ''' water-reactive spills, builds the body as one RTF string, syncs the guide list without
    ''' re-entering this method, and loads the footnote.
    ''' </summary>
    Public Sub createGuidePage(ByVal dangerousGood As libERG.clsDangerousGood)
        Dim lastCategory As String
        Dim lastSubCategory As String
        Dim lastGroupText As String
        Dim lastWasBullet As Boolean
        Dim footnoteText As String

        Dim guideSentence As libERG.clsGuideSentence
        Dim counter As Integer

        Dim newGuidePage As New libERG.clsGuidePage
        Dim popupTitle As String = ""
        Dim popupText As String
        Dim displayMaterial As libERG.clsDangerousGood
        Dim gasList As String
        Dim gasMessage As frmMessageBox

        switchLanguage.DangerousGood = dangerousGood

        UcGuidePageTitle1.DangerousGood = dangerousGood
        rtbGuidePage.Enabled = False


        If pagesLoaded Then

            ' The cache is indexed by guide number minus 111, so guide 128 reads guidePages(17). A
            ' fresh clsGuidePage receives only the cached sentences and subtitle, so setting
            ' Material below never replaces the Material of the cached entry.
            newGuidePage.GuideSentences = guidePages(Val(dangerousGood.GuideNumber) - 111).GuideSentences
            newGuidePage.subTitle = guidePages(Val(dangerousGood.GuideNumber) - 111).subTitle
        Else
            newGuidePage = WELVITIAData.GetGuidePage(dangerousGood.GuideNumber)

        End If
        newGuidePage.Material = dangerousGood
        UcGuidePageTitle1.SubTitle = newGuidePage.subTitle
        UcGuidePageTitle1.Refresh()

        rtbGuidePage.Visible = False

        ' A material with an empty name skips the TIH, water and weapon checks, and so never shows
        ' the TIH panel.
        If dangerousGood.Name <> "" Then
            If newGuidePage.Material.TIH Then

                newGuidePage.Material.TIHInfo = WELVITIAData.GetTIHInfo(newGuidePage.Material)
                UcTIH1.DangerousGood = newGuidePage.Material
                UcTIH1.Visible = True
                UcTIH1.ChangeUnit = appUnits
                ' The TIH panel pushes the title 6 px below it and the text box 5 px below the
                ' title. The box fills the rest of the tab less a fixed 101 px; with a 700 px tab,
                ' a 150 px panel and a 40 px title that gives 700 - 150 - 40 - 101 = 409 px.
                UcGuidePageTitle1.Top = UcTIH1.Top + UcTIH1.Height + 6
                rtbGuidePage.Top = UcGuidePageTitle1.Top + UcGuidePageTitle1.Height + 5
                rtbGuidePage.Height = tabGuidePage.Height - UcTIH1.Height - UcGuidePageTitle1.Height - 101
            End If

            If newGuidePage.Material.Water AndAlso newGuidePage.Material.Spilled Then
                popupText = ""

                gasList = ""
                ' The gases a water-reactive material gives off are looked up in GasArray by a key
                ' built from its UN number, guide number and name, and they are attached to the
                ' material as its Gas list.
                Dim key As String = GenWaterKey(newGuidePage.Material.UN, newGuidePage.Material.GuideNumber, newGuidePage.Material.Name)
                newGuidePage.Material.Gas = CType(WELVITIAData.GasArray(key), libERG.clsDangerousGood).Gas
                ' Only the three language codes fill popupTitle, popupText and gasMessage;
                ' each branch builds the same message in its own language with one gas name per
                ' line.
                Select Case selectedLanguage
                    Case "ENG"
                        popupTitle = "Gas(es) Produced"
                        popupText = "WARNING: Toxic Inhalation Hazard!" & vbCrLf & vbCrLf
                        popupText = popupText & "When spilled in water, " & newGuidePage.Material.Name & ", ID No. " & newGuidePage.Material.UN & ", produces large amounts of toxic vapours of "

                        For Each displayMaterial In newGuidePage.Material.Gas
                            gasList = gasList & displayMaterial.Name & vbCrLf
                        Next
                        popupText = popupText & vbCrLf & vbCrLf & gasList & vbCrLf
                        popupText = popupText & "Pertinent information can be displayed for each gas by selecting it from the list at the top left of the green header."

                        gasMessage = New frmMessageBox(popupText, popupTitle, "OK", DialogResult.OK, "", DialogResult.Cancel, 250, 270, True, "ENG", False)
                    Case "FRA"
                        popupTitle = "Gaz produit(s)"
                        popupText = "ATTENTION: Toxique par inhalation!" & vbCrLf & vbCrLf
                        popupText = popupText & "Lors d'un déversement dans l'eau, " & newGuidePage.Material.Name & ", NIP " & newGuidePage.Material.UN & ", génère de grandes quantités de vapeurs toxiques de "

                        For Each displayMaterial In newGuidePage.Material.Gas
                            gasList = gasList & displayMaterial.Name & vbCrLf
                        Next
                        popupText = popupText & vbCrLf & vbCrLf & gasList & vbCrLf
                        popupText = popupText & "Les informations particulières pour chacun des gaz peuvent être visualisées en les sélectionnant à partir de la liste située au haut de la page, à gauche de l'entête verte."
                        gasMessage = New frmMessageBox(popupText, popupTitle, "OK", DialogResult.OK, "", DialogResult.Cancel, 250, 270, True, "ENG", False)

                    Case "SPA"
                        popupTitle = "Gas(es) producido(s)"
                        popupText = "PELIGRO: Riesgo de Inhalación Tóxica!" & vbCrLf & vbCrLf
                        popupText = popupText & "Cuando es derramado en agua, " & newGuidePage.Material.Name & ", NIP " & newGuidePage.Material.UN & ", produce grandes cantidades de vapores tóxicos de "

                        For Each displayMaterial In newGuidePage.Material.Gas
                            gasList = gasList & displayMaterial.Name & vbCrLf
                        Next
                        popupText = popupText & vbCrLf & vbCrLf & gasList & vbCrLf
                        popupText = popupText & "Se puede mostrar más información acerca del gas producido, seleccionándolo de la lista en el superior izquierdo de color verde."
                        gasMessage = New frmMessageBox(popupText, popupTitle, "OK", DialogResult.OK, "", DialogResult.Cancel, 250, 270, True, "ENG", False)
                End Select

                ' The warning only pops up while the guide page tab is selected, but the gases'
                ' TIH data below is loaded either way.
                If TabControl1.SelectedTab.Tag = "guidepage" Then
                    gasMessage.ShowDialog()
                    gasMessage.Dispose()
                End If

                ' Every produced gas gets its own TIH distances, so the TIH panel can show any gas
                ' from the material's Gas list.
                For Each displayMaterial In newGuidePage.Material.Gas
                    displayMaterial.TIHInfo = WELVITIAData.GetTIHInfo(displayMaterial)
                Next

                newGuidePage.Material.TIHInfo = WELVITIAData.GetTIHInfo(newGuidePage.Material)
                UcTIH1.DangerousGood = newGuidePage.Material
                UcTIH1.Visible = True
                UcTIH1.ChangeUnit = appUnits
                UcGuidePageTitle1.Top = UcTIH1.Top + UcTIH1.Height + 6
                rtbGuidePage.Top = UcGuidePageTitle1.Top + UcGuidePageTitle1.Height + 5
                rtbGuidePage.Height = tabGuidePage.Height - UcTIH1.Height - UcGuidePageTitle1.Height - 101

                displayMaterial = Nothing
                key = Nothing
            End If

            If newGuidePage.Material.Weapon Then
                newGuidePage.Material.TIHInfo = WELVITIAData.GetTIHInfo(newGuidePage.Material)
                UcTIH1.DangerousGood = newGuidePage.Material
                UcTIH1.Visible = True
                UcTIH1.ChangeUnit = appUnits
                UcGuidePageTitle1.Top = UcTIH1.Top + UcTIH1.Height + 6
                rtbGuidePage.Top = UcGuidePageTitle1.Top + UcGuidePageTitle1.Height + 5
                rtbGuidePage.Height = tabGuidePage.Height - UcTIH1.Height - UcGuidePageTitle1.Height - 101
            End If
        End If


        ' The box is cleared and fully selected, so the tab stops set next apply to the whole
        ' text.
        rtbGuidePage.Text = ""
        rtbGuidePage.SelectAll()

        ' These pixel tab stops match the RTF \tx stops written below at 15 twips per pixel at 96
        ' dpi: 1125/15 = 75, 3675/15 = 245, 10275/15 = 685.
        rtbGuidePage.SelectionTabs = New Integer() {75, 245, 685}
        rtbGuidePage.Width = 728
        rtbGuidePage.RightMargin = 685

        lastCategory = ""
        lastSubCategory = ""
        lastGroupText = ""
        lastWasBullet = False
        footnoteText = ""


        ' Font 0 is Arial. The colour table makes index 1 a near-white, 2 black, 3 silver grey and
        ' 4 white; the headers and sentences below pick these by number through \cf and
        ' \highlight.
        footnoteText = footnoteText & "{\rtf1\ansi\ansicpg1252\deff0\deflang1033{\fonttbl{\f0\fnil Arial;}{\f1\fnil\fcharset0 Microsoft Sans Serif;}{\f2\fnil\fcharset2 Symbol;}}" & vbCrLf
        footnoteText = footnoteText & "{\colortbl ;\red255\green250\blue250;\red0\green0\blue0;\red192\green192\blue192;\red255\green255\blue255;}" & vbCrLf
        footnoteText = footnoteText & "\viewkind4\uc1" & vbCrLf

        'Load guide page
        For Each guideSentence In newGuidePage.GuideSentences
            counter = counter + 1

            ' A new category writes a near-white bold title on a black band, placed with two tabs.
            ' Setting lastWasBullet to True stops a separator rule from being drawn straight under
            ' that band.
            If Not guideSentence.Category.Equals(lastCategory) Then
                lastWasBullet = True
                lastCategory = guideSentence.Category.ToString()
                lastGroupText = ""
                footnoteText = footnoteText & "\pard\tx1125\tx3675\tx10275\cf1\highlight2\f0\fs24\tab\tab\b " & guideSentence.Category.ToString() & "\b0\tab\par" & vbCrLf
            End If

            If Not guideSentence.SubCategory.Equals(lastSubCategory) Then
                lastSubCategory = guideSentence.SubCategory
                ' A SubCategory of "-1" marks a sentence with no subcategory heading; it still
                ' becomes lastSubCategory, so a later real subcategory is detected as a change.
                If lastSubCategory <> "-1" Then
                    If Not lastWasBullet Then
                        ' The separator is a 1 point (Mono takes no smaller), underlined tab reaching the
                        ' 10275 twip stop, which draws a thin line across the page between two subsections.
                        footnoteText = footnoteText & "\pard\tx10275\cf2\fs2\highlight4\ul\tab\ul0\par" & vbCrLf
                    End If
                    footnoteText = footnoteText & "\cf2\fs24\highlight3\b " & guideSentence.SubCategory.ToString() & "\b0\par" & vbCrLf
                    lastWasBullet = False
                End If
            End If

            ' Group headings are written only when the text changes, and "-1" means none.
            ' lastGroupText is reset on a new category, so the same group text under the next
            ' category is written again.
            If Not guideSentence.GroupText.Equals("-1") And Not guideSentence.GroupText.Equals(lastGroupText) Then
                lastGroupText = guideSentence.GroupText
                footnoteText = footnoteText & "\cf2\fs20\highlight4\b " & guideSentence.GroupText.ToString() & "\b0\par" & vbCrLf
                lastWasBullet = False
            End If

            ' The four cases come from the Bullet and Bold flags. Bulleted lines use a 140 twip
            ' hanging indent so that wrapped text lines up after the bullet.
            If guideSentence.Bullet And Not guideSentence.Bold Then
                footnoteText = footnoteText & "\cf2\fs20\fi-140\li140\highlight4\'b7 " & guideSentence.Sentence.ToString() & "\par"
                ' Plain lines, bulleted or not, get no line break after the last sentence; the
                ' counter reaches the list's Count only on that last sentence.
                If counter <> newGuidePage.GuideSentences.Count Then
                    footnoteText = footnoteText & vbCrLf
                End If
                lastWasBullet = False
            ElseIf guideSentence.Bullet And guideSentence.Bold Then
                footnoteText = footnoteText & "\cf2\fs20\b\fi-140\li140\highlight4\'b7 " & guideSentence.Sentence.ToString() & "\b0\par" & vbCrLf
                lastWasBullet = False
            ElseIf Not guideSentence.Bullet And guideSentence.Bold Then
                footnoteText = footnoteText & "\cf2\fs20\b\highlight4 " & guideSentence.Sentence.ToString() & "\b0\par" & vbCrLf
                lastWasBullet = False
            Else
                footnoteText = footnoteText & "\cf2\fs20\highlight4 " & guideSentence.Sentence.ToString() & "\par"
                If counter <> newGuidePage.GuideSentences.Count Then
                    footnoteText = footnoteText & vbCrLf
                End If
                lastWasBullet = False
            End If
        Next

        ' Inline <sub> and <b> tags in the sentence text become RTF control words once the whole
        ' string is built. The trailing space ends each control word, and these replacements also
        ' reach the headings.
        footnoteText = footnoteText.Replace("<sub>", "\sub ")
        footnoteText = footnoteText.Replace("</sub>", "\nosupersub ")

        footnoteText = footnoteText.Replace("<b>", "\b ")
        footnoteText = footnoteText.Replace("</b>", "\b0 ")

        ' Mono reads an RTF string as ASCII, so the characters beyond it are written as \u escapes.
        footnoteText = System.Text.RegularExpressions.Regex.Replace(footnoteText, "[^\x00-\x7F]", Function(m) "\u" & AscW(m.Value) & "?")
        rtbGuidePage.Rtf = footnoteText
        rtbGuidePage.BackColor = Color.White
        ' Places the caret at offset 1 with nothing selected, near the start of the new text.
        rtbGuidePage.Select(1, 0)
        rtbGuidePage.Visible = True

        '' Pre-selects the correct guide page number in the guide page classes/list
        lstGuidePages.Tag = "noaction"
        If lstGuidePages.Items.Count = 62 Then 'if there aren't this many in the list, you are probably not in a stable language setting.
            ' With all 62 guides (111 to 172) listed, the index is the guide number minus 111, the
            ' same mapping as the cache.
            lstGuidePages.SelectedIndex = Val(newGuidePage.Material.GuideNumber) - 111
        Else
            Dim findIndex As Integer = 0
            ' Otherwise the entry whose text starts with the page title is selected, and the first
            ' entry is selected when none matches.
            findIndex = lstGuidePages.FindString(UcGuidePageTitle1.Title)
            If findIndex >= 0 Then
                lstGuidePages.SelectedIndex = findIndex
            Else
                lstGuidePages.SelectedIndex = 0
            End If
            findIndex = 0
        End If
        ' Clearing the tag lets later user clicks on the list open guide pages again.
        lstGuidePages.Tag = ""


        footnoteText = ""


        ''get the footnotes from the database
        footnoteText = WELVITIAData.GetFootnote(dangerousGood.GuideNumber)

        ' lblFootnote.Visible must be set before FormatGuidePageTab runs, because that method
        ' sizes the text box from it.
        If footnoteText = "" Then
            lblFootnote.Visible = False
        Else
            lblFootnote.Text = footnoteText
            lblFootnote.Visible = True
        End If

        ' When none of these flags is set, the layout goes back to the plain one without the TIH
        ' panel; when one is set, the sizes chosen above stay.
        If newGuidePage.Material.TIH Or newGuidePage.Material.Spilled Or newGuidePage.Material.Weapon Then
            'Do nothing here
        Else
            FormatGuidePageTab()
        End If


        rtbGuidePage.Enabled = True
        rtbGuidePage.Focus()

        footnoteText = Nothing
        guideSentence = Nothing
        newGuidePage = Nothing
        lastCategory = Nothing
        lastSubCategory = Nothing
        lastGroupText = Nothing
        lastWasBullet = Nothing
        popupTitle = Nothing
        counter = Nothing

    End Sub
    ''' <summary>
    ''' Changes each non-greedy &lt;b&gt;...&lt;/b&gt; span found in sentence into \b ... \b0. It
    ''' does this by string replacement on the whole current Rtf of rtbGuidePage, so a span only
    ''' changes if it appears in the Rtf exactly as written in sentence.
    ''' </summary>
    Private Sub ReplaceBold(ByVal sentence As String)

        Dim resetText As String
        Dim mPattern As System.Text.RegularExpressions.Match

        resetText = sentence
        Dim reg As System.Text.RegularExpressions.Regex = New System.Text.RegularExpressions.Regex("<b>(.*?)</b>")
        For Each mPattern In reg.Matches(sentence)
            resetText = mPattern.Value
            resetText = resetText.Replace("<b>", "\b ")
            resetText = resetText.Replace("</b>", "\b0 ")
            rtbGuidePage.Rtf = rtbGuidePage.Rtf.Replace(mPattern.Value, resetText)
        Next
        reg = Nothing
        mPattern = Nothing
        resetText = Nothing
    End Sub
    ''' <summary>
    ''' Hides the TIH panel and moves the title up into its place, with the text box directly below.
    ''' The footnote label sits 1 px under the box; for a 700 px tab, 40 px title and 30 px label
    ''' the box is 700 - 30 - 40 - 92 = 538 px.
    ''' </summary>
    Private Sub FormatGuidePageTab()
        UcTIH1.Visible = False
        UcGuidePageTitle1.Top = UcTIH1.Top
        rtbGuidePage.Top = UcGuidePageTitle1.Top + UcGuidePageTitle1.Height
        If lblFootnote.Visible Then
            rtbGuidePage.Height = tabGuidePage.Height - lblFootnote.Height - UcGuidePageTitle1.Height - 92
            lblFootnote.Top = rtbGuidePage.Top + rtbGuidePage.Height + 1
        Else
            rtbGuidePage.Height = tabGuidePage.Height - UcGuidePageTitle1.Height - 92
        End If
    End Sub
    ''' <summary>
    ''' Fills the guide list with 62 entries for guides 111 to 172, prefixed with the word for guide
    ''' in the current language. The tag is left at "noaction", so selection changes are ignored
    ''' until the list gets focus.
    ''' </summary>
    Private Sub LoadGuidePageList()
        Dim newGuideNumber As libERG.clsGuidePageNumber
        Dim i As Integer = 0
        Dim guidePrefix As String = ""

        lstGuidePages.Tag = "noaction"
        lstGuidePages.Items.Clear()

        Select Case selectedLanguage
            Case "ENG"
                guidePrefix = "Guide "
            Case "FRA"
                guidePrefix = "Guide "
            Case "SPA"
                guidePrefix = "Guia "
        End Select
        ''write the guide numbers and titles to the data browser
        For i = 111 To 172
            newGuideNumber = New libERG.clsGuidePageNumber
            newGuideNumber.GuideTitle = guidePrefix & i.ToString
            newGuideNumber.GuideNumber = i
            lstGuidePages.Items.Add(newGuideNumber)
            newGuideNumber = Nothing
        Next
        i = Nothing
        newGuideNumber = Nothing
        guidePrefix = Nothing
    End Sub
    ''' <summary>
    ''' The first focus on the list clears the "noaction" tag left by LoadGuidePageList or
    ''' createGuidePage, and user selections then open pages.
    ''' </summary>
    Private Sub lstGuidePages_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstGuidePages.GotFocus
        lstGuidePages.Tag = ""
    End Sub
    Private Sub lstGuidePages_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstGuidePages.SelectedIndexChanged
        Dim newGuideNumber As libERG.clsGuidePageNumber

        ' Programmatic selections tagged "noaction" are skipped. Otherwise the shared
        ' blankMaterial has only its GuideNumber changed and is rendered, so its other fields stay
        ' as they were.
        If Not lstGuidePages.Tag = "noaction" Then
            newGuideNumber = CType(lstGuidePages.SelectedItem, libERG.clsGuidePageNumber)
            blankMaterial.GuideNumber = newGuideNumber.GuideNumber
            createGuidePage(blankMaterial)
        End If
        newGuideNumber = Nothing
    End Sub
    Private Sub BackgroundWorker1_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        ToolStripProgressBar1.Value = e.ProgressPercentage
    End Sub
    ''' <summary>
    ''' Once preloading ends, createGuidePage reads from the cache. The language menu items are
    ''' enabled for the two languages other than the current one.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        pagesLoaded = True
        ToolStripProgressBar1.Value = 0
        ToolStripStatusLabel1.Text = ""

        Select Case selectedLanguage
            Case "ENG"
                FrenchToolStripMenuItem.Enabled = True
                EnglishToolStripMenuItem.Enabled = False
                SpanishToolStripMenuItem.Enabled = True
            Case "FRA"
                FrenchToolStripMenuItem.Enabled = False
                EnglishToolStripMenuItem.Enabled = True
                SpanishToolStripMenuItem.Enabled = True
            Case "SPA"
                FrenchToolStripMenuItem.Enabled = True
                EnglishToolStripMenuItem.Enabled = True
                SpanishToolStripMenuItem.Enabled = False
        End Select
    End Sub
    ''' <summary>
    ''' Runs on a worker thread: LoadPages fills the shared guidePages array, and the UI controls
    ''' are touched only through the ProgressChanged and RunWorkerCompleted handlers.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Dim worker As System.ComponentModel.BackgroundWorker = CType(sender, System.ComponentModel.BackgroundWorker)
        LoadPages(worker, e)
        worker = Nothing
    End Sub
    ''' <summary>
    ''' Loads guides 111 to 172 into guidePages(0) to guidePages(61), checking for cancellation
    ''' before each one; a cancelled run leaves the later slots unloaded.
    ''' </summary>
    Private Sub LoadPages(ByVal worker As System.ComponentModel.BackgroundWorker, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Dim i As Integer = 0
        Dim progress As Integer = 0
        Dim guidesLoaded As Integer = 0

        For i = 111 To 172
            If (worker.CancellationPending) Then
                e.Cancel = True
                Exit For
            Else
                guidesLoaded += 1
                ' Progress is reported only at guides 120, 130 and so on up to 170. For example,
                ' at 120 guidesLoaded is 10, 10 / 61 * 100 = 16.39 is stored as 16, and at 170 it is
                ' 98, so 100 is never reported.
                If i Mod 10 = 0 Then
                    Dim currentProgress As Integer = (guidesLoaded / (172 - 111)) * 100
                    If currentProgress > progress Then
                        worker.ReportProgress(currentProgress)
                        progress = currentProgress
                    End If
                End If
                guidePages(i - 111) = WELVITIAData.GetGuidePage(i)
            End If
        Next
        i = Nothing
        progress = Nothing
        guidesLoaded = Nothing
    End Sub
    Private Sub tsbtnUnits_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtnUnits.Click
        SetUnits()
    End Sub
    Private Sub MetricToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MetricToolStripMenuItem.Click
        tsbtnUnits.Tag = "METRIC"
        SetUnits()
    End Sub
    Private Sub ImperialToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImperialToolStripMenuItem.Click
        tsbtnUnits.Tag = "IMPERIAL"
        SetUnits()
    End Sub

    Private Sub EnglishToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EnglishToolStripMenuItem.Click
        SetLanguage("ENG")
    End Sub
    Private Sub FrenchToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FrenchToolStripMenuItem.Click
        SetLanguage("FRA")
    End Sub
    Private Sub SpanishToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SpanishToolStripMenuItem.Click
        SetLanguage("SPA")
    End Sub
    ''' <summary>
    ''' tsbtnUnits.Tag holds the unit the button switches to. "IMPERIAL" sets appUnits to imperial
    ''' and flips the tag to "METRIC"; any other tag sets metric and flips it back. The button
    ''' toggles; each menu item first sets the tag to its own unit, so it sets that unit.
    ''' </summary>
    Private Sub SetUnits()

        If tsbtnUnits.Tag = "IMPERIAL" Then
            tsbtnUnits.Tag = "METRIC"
            appUnits = "IMPERIAL"
            Select Case selectedLanguage
                Case "ENG"
                    tsbtnUnits.Enabled = True
                    tsbtnUnits.Visible = True
                    ImperialToolStripMenuItem.Enabled = True
                    tsbtnUnits.Text = "Metric"
                    tsbtnUnits.ToolTipText = "Metric"
                    MetricToolStripMenuItem.Checked = False
                ' French forces metric units whatever the toggle: the button is hidden and
                ' Imperial is disabled, although the tag still becomes "METRIC", so the next call
                ' takes the metric branch.
                Case "FRA"

                    tsbtnUnits.Enabled = False
                    tsbtnUnits.Visible = False
                    appUnits = "METRIC"
                    ImperialToolStripMenuItem.Enabled = False
                    tsbtnUnits.Text = "Métriques"
                    tsbtnUnits.ToolTipText = "Métriques"
                    MetricToolStripMenuItem.Checked = True
                Case "SPA"
                    tsbtnUnits.Enabled = True
                    tsbtnUnits.Visible = True
                    ImperialToolStripMenuItem.Enabled = True
                    tsbtnUnits.Text = "Métrico"
                    tsbtnUnits.ToolTipText = "Métrico"
                    MetricToolStripMenuItem.Checked = False
            End Select

            ' Imperial is only ticked when it is enabled, which is never the case in French.
            If ImperialToolStripMenuItem.Enabled Then
                ImperialToolStripMenuItem.Checked = True
            End If

        Else
            'Set menu option
            appUnits = "METRIC"
            Select Case selectedLanguage
                Case "ENG"
                    tsbtnUnits.Enabled = True
                    tsbtnUnits.Visible = True
                    tsbtnUnits.Tag = "IMPERIAL"
                    ImperialToolStripMenuItem.Enabled = True
                    tsbtnUnits.Text = "Imperial"
                    tsbtnUnits.ToolTipText = "Imperial"
                Case "FRA"

                    tsbtnUnits.Enabled = False
                    tsbtnUnits.Visible = False
                    tsbtnUnits.Tag = "IMPERIAL"
                    ImperialToolStripMenuItem.Enabled = False
                    tsbtnUnits.Text = "Imperial"
                    tsbtnUnits.ToolTipText = "Imperial"
                Case "SPA"
                    tsbtnUnits.Enabled = True
                    tsbtnUnits.Visible = True
                    tsbtnUnits.Tag = "IMPERIAL"
                    ImperialToolStripMenuItem.Enabled = True
                    tsbtnUnits.Text = "Imperial"
                    tsbtnUnits.ToolTipText = "Imperial"
            End Select
            MetricToolStripMenuItem.Checked = True
            ImperialToolStripMenuItem.Checked = False
        End If
        ''Set the program units for the UCTIHs on the Guide page
        UcTIH1.ChangeUnit = appUnits

        formatDGVTIH()
    End Sub
    ''' <summary>
    ''' Sets, by the selected tab's Tag, whether Print is enabled and whether the search box is
    ''' enabled and focused. Printing is offered only on the "white" and "guidepage" tabs, and an
    ''' unknown tag leaves both controls as they were.
    ''' </summary>
    Private Sub SetPrintMenu()
        If appPrintMenu Then
            PrintToolStripMenuItem.Visible = True
            Select Case TabControl1.SelectedTab.Tag.ToString
                Case "placards"
                    PrintToolStripMenuItem.Enabled = False
                    tstxtSearch.Enabled = False
                Case "white"
                    PrintToolStripMenuItem.Enabled = True
                    tstxtSearch.Enabled = False
                Case "search"
                    PrintToolStripMenuItem.Enabled = False
                    tstxtSearch.Enabled = True
                    tstxtSearch.Focus()
                Case "guidepage"
                    PrintToolStripMenuItem.Enabled = True
                    tstxtSearch.Enabled = False
                    rtbGuidePage.Focus()
                Case "tih"
                    PrintToolStripMenuItem.Enabled = False
                    tstxtSearch.Enabled = True
                    tstxtSearch.Focus()
                Case "water"
                    PrintToolStripMenuItem.Enabled = False
                    tstxtSearch.Enabled = True
                    tstxtSearch.Focus()
                Case "chemical"
                    PrintToolStripMenuItem.Enabled = False
                    tstxtSearch.Enabled = True
                    tstxtSearch.Focus()
                Case "history"
                    PrintToolStripMenuItem.Enabled = False
                    tstxtSearch.Enabled = False
            End Select
        Else
            PrintToolStripMenuItem.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Tears down the data, caches and generated controls of the current language, shows a restart
    ''' message, stores the new language, and rebuilds through Initialize. The order matters: the
    ''' message is written in the old language before selectedLanguage changes.
    ''' </summary>
    Private Sub SetLanguage(ByVal language As String)
        Dim languageName As String
        TabControl1.Visible = False
        ToolStrip1.Visible = False
        MenuStrip1.Visible = False
        ToolStripStatusLabel1.Text = ""
        ToolStripStatusLabel1.Visible = False
        ToolStripStatusLabel2.Visible = True

        If pnlSearch.Visible Then
            pnlSearch.Visible = False
            AdvSearchMode = False
        End If

        ' The yellow background of the search tab decides which search list is recorded on
        ' switchLanguage to be restored after the restart.
        If tabSearch.BackColor = Color.Yellow Then
            switchLanguage.SelectedList = "yellow"
        Else
            switchLanguage.SelectedList = "blue"
        End If

        dgvBlue.Columns.Clear()

        If Not WELVITIAData Is Nothing Then
            WELVITIAData.Clear()
            WELVITIAData = Nothing
        End If

        ' All 62 cached pages are dropped, and pagesLoaded is set to False further down; until a
        ' new preload finishes, createGuidePage reads each page from WELVITIAData, whose new
        ' instance is created outside this method.
        For index As Integer = 0 To 61
            guidePages(index) = Nothing
        Next

        txtxtDocument.Text = ""
        lblTextLarge.Text = ""
        txtCriteria.Text = ""
        txtSearchCriteria.Text = ""

        picLarge.Image = Nothing
        dvMaterial = Nothing
        dvTIH = Nothing
        dvWater = Nothing
        dvChemical = Nothing
        dgvCellstyle = Nothing

        WaterArray = Nothing
        blankMaterial = Nothing
        WELVITIAMessage = Nothing
        TOCArray = Nothing

        tstxtSearch.Text = ""
        lblTextLarge.Text = ""
        pnlTOC.Controls.Clear()
        picLarge.Image = Nothing
        lblTextLarge.Text = ""

        Dim ctrl As Control
        For Each ctrl In New ArrayList(pnlPlacards1.Controls)
            ctrl.Dispose()
        Next
        For Each ctrl In New ArrayList(pnlPlacards2.Controls)
            ctrl.Dispose()
        Next
        For Each ctrl In New ArrayList(pnlRail.Controls)
            ctrl.Dispose()
        Next
        For Each ctrl In New ArrayList(pnlRoad.Controls)
            ctrl.Dispose()
        Next
        ctrl = Nothing
        ' The placard, rail and road controls built for the old language are disposed above, which
        ' also takes them off the four panels.
        pnlPlacards1.Controls.Clear()
        pnlPlacards2.Controls.Clear()
        pnlRail.Controls.Clear()
        pnlRoad.Controls.Clear()

        Select Case selectedLanguage
            Case "ENG"

                languageName = ""
                Select Case language
                    Case "FRA"
                        languageName = "French"
                    Case "SPA"
                        languageName = "Spanish"
                End Select
                ' The status text names the target language in the current language; a language
                ' code not listed leaves the name empty.
                ToolStripStatusLabel2.Text = "Restarting in " & languageName
                languageName = Nothing
            Case "FRA"
                languageName = ""
                Select Case language
                    Case "ENG"
                        languageName = "anglais"
                    Case "SPA"
                        languageName = "espagnol"
                End Select
                ToolStripStatusLabel2.Text = "Redémarrage en " & languageName
                languageName = Nothing
            Case "SPA"
                languageName = ""
                Select Case language
                    Case "ENG"
                        languageName = "Inglés"
                    Case "FRA"
                        languageName = "Francés"
                End Select
                ToolStripStatusLabel2.Text = "Reiniciar en " & languageName
                languageName = Nothing
        End Select

        selectedLanguage = language
        ' Saving the choice in My.Settings keeps the language for the next start of the program.
        My.Settings.language = language
        pagesLoaded = False
        ' Initialize's SetUnits reads the units in use from the button's Tag, as ReadXML leaves it.
        tsbtnUnits.Tag = appUnits

        GC.Collect()
        Initialize()
        ResizeDataGridRows()
    End Sub
    ''' <summary>
    ''' Resizes the rows of the four grids to fit only the cells now displayed, leaving out the
    ''' header rows, so text in the new language that wraps differently is not clipped.
    ''' </summary>
    Private Sub ResizeDataGridRows()
        Me.dgvBlue.AutoResizeRows(DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders)
        Me.dgvTIH.AutoResizeRows(DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders)
        Me.dgvWater.AutoResizeRows(DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders)
        Me.dgvChemical.AutoResizeRows(DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders)
    End Sub
End Class
