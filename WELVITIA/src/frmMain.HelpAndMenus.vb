Imports TXTextControl

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Show or hide the advanced search toolbar.
    ''' </summary>
    ''' <param name="show"></param>
    ''' <remarks></remarks>
    Private Sub AdvSearchShow(ByVal show As Boolean)

        ' Showing the panel makes btnAdd the form's AcceptButton so that Enter adds a criterion.
        ' It also empties and disables the toolbar box so that only the panel takes input.
        If (show = True) Then
            Me.AcceptButton = btnAdd
            Me.pnlSearch.Visible = True
            Me.tstxtSearch.Enabled = False
            Me.tstxtSearch.Text = ""
            ' The tab control is narrowed and moved right to make room for the panel. Its right
            ' edge stays at 967 in both states: 169 + 798 here, and 3 + 964 when the panel is
            ' hidden.
            Me.TabControl1.Width = 798
            Me.TabControl1.Left = 169
            Me.txtCriteria.Focus()
        Else
            Me.pnlSearch.Visible = False
            Me.tsbtnAdvSearch.Checked = False

            ' Reads the Tag of the selected tab, so every tab needs a Tag or ToString throws. A
            ' tag not listed below leaves both toolbar controls in whatever enabled state they
            ' already had.
            Select Case TabControl1.SelectedTab.Tag.ToString
                ' The placards, guidepage, white and history tabs disable both the quick and the
                ' advanced search. The search, tih, water and chemical tabs enable them and move
                ' focus to the quick search box.
                Case "placards"
                    Me.tsbtnAdvSearch.Enabled = False
                    Me.tstxtSearch.Enabled = False

                Case "search"
                    Me.tsbtnAdvSearch.Enabled = True
                    Me.tstxtSearch.Enabled = True
                    Me.tstxtSearch.Focus()

                Case "guidepage"
                    Me.tsbtnAdvSearch.Enabled = False
                    Me.tstxtSearch.Enabled = False

                Case "tih"
                    Me.tsbtnAdvSearch.Enabled = True
                    Me.tstxtSearch.Enabled = True
                    Me.tstxtSearch.Focus()

                Case "water"
                    Me.tsbtnAdvSearch.Enabled = True
                    Me.tstxtSearch.Enabled = True
                    Me.tstxtSearch.Focus()

                Case "chemical"
                    Me.tsbtnAdvSearch.Enabled = True
                    Me.tstxtSearch.Enabled = True
                    Me.tstxtSearch.Focus()

                Case "white"
                    Me.tsbtnAdvSearch.Enabled = False
                    Me.tstxtSearch.Enabled = False

                Case "history"
                    Me.tsbtnAdvSearch.Enabled = False
                    Me.tstxtSearch.Enabled = False

            End Select

            ' Restores the full width and left edge once the panel is hidden.
            Me.TabControl1.Width = 964
            Me.TabControl1.Left = 3

        End If

    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click

        Dim frm As frmMessageBox
        Dim messageText As String = ""

        ' Each language builds its own text and dialog. The height is 400 for English and 425 for
        ' French and Spanish, and the empty cancel text leaves a single centered close button.
        Select Case Me.selectedLanguage

            Case "ENG"
                ' The version is read from the assembly's product version at run time, so the text
                ' has no hard-coded number even though the version appears in it twice.
                messageText = "Version " & System.Windows.Forms.Application.ProductVersion & vbCrLf
                messageText &= "This product is a software version of the 2008 Emergency Response Guidebook." & vbCrLf & vbCrLf
                messageText &= "Project leaders: Jean Tremblay, Marie Gagnon" & vbCrLf
                messageText &= "Programming and design: Luc Bernard, Sophie Roy, Claire Dubois" & vbCrLf & vbCrLf
                messageText &= "This software, supporting the 2008 Emergency Response Guidebook, "
                messageText &= "is subject to copyright by Her Majesty the Queen in Right of Canada, 2007, as presented by "
                messageText &= "the Minister of Transport." & vbCrLf & vbCrLf
                messageText &= "This software may be used to access and view the ERG2008 data without further permission from the Minister of Transport, but it may not be used for any other purpose without written permission from the Minister of Transport." & vbCrLf & vbCrLf
                messageText &= "To the best of our knowledge, ERGO 2008 Version " & System.Windows.Forms.Application.ProductVersion & " is problem free and relies strictly on the information contained in the 2008 Emergency Response Guidebook (ERG2008).  However, given the nature of computer hardware and software, it is not intended to replace the Guidebook.  During emergency situations, information provided by ERGO, such as the individual Emergency Response Guides, initial isolation and protective action distances, TIH gases generated from contact with water, should be verified to insure that it corresponds to the ERG2008 except where errata have been published for the Guidebook."
                frm = New frmMessageBox(messageText, "About SELVAZA ERGO 2008", "Close", Windows.Forms.DialogResult.OK, "", Windows.Forms.DialogResult.Cancel, 450, 400, False, selectedLanguage)

            Case "FRA"
                messageText = "Version " & System.Windows.Forms.Application.ProductVersion & vbCrLf
                messageText &= "Ce logiciel est une version électronique du Guide des Mesures d'Urgence 2008." & vbCrLf & vbCrLf
                messageText &= "Chefs de projet:  Jean Tremblay, Marie Gagnon" & vbCrLf
                messageText &= "Programmation et graphisme:  Luc Bernard, Sophie Roy, Claire Dubois" & vbCrLf & vbCrLf
                messageText &= "Ce logiciel, conforme à la version 2008 du Guide des Mesures d'Urgence, "
                messageText &= "est assujetti aux droits d'auteur par Sa Majesté la Reine en Droit du Canada, 2007, telle que représentée "
                messageText &= "par le Ministre des Transports." & vbCrLf & vbCrLf
                messageText &= "Ce logiciel peut être utilisé afin d'accéder et de consulter les données du GMU2008 sans permission additionnelle du Ministre des Transports mais ne peut être utilisé pour toute autre fin sans l'accord écrit du Ministre des Transports." & vbCrLf & vbCrLf
                messageText &= "À notre connaissance, ERGO 2008 Version " & System.Windows.Forms.Application.ProductVersion & " est dépourvu d'erreur.  Le logiciel a strictement été produit à partir de l'information contenue dans le Guide des mesures d'urgence 2008 (GMU2008).  Toutefois, étant donné la nature des composantes électroniques des ordinateurs et des logiciels, ERGO n'a pas la prétention de remplacer le Guide imprimé.  En situation d'urgence, l'information générée par ERGO, telle que les guides de mesures d'urgence, les distances d'isolation initiales et d’activités de protection, et les gaz toxiques générés lors de déversement dans l'eau, devrait être vérifiée afin de s'assurer qu'il y ait concordance avec le GMU2008, sauf lorsque des errata ont été publiés pour le GMU2008."
                frm = New frmMessageBox(messageText, "Au sujet de SELVAZA ERGO 2008", "Fermer", Windows.Forms.DialogResult.OK, "", Windows.Forms.DialogResult.Cancel, 450, 425, False, selectedLanguage)

            Case "SPA"
                messageText = "Versión " & System.Windows.Forms.Application.ProductVersion & vbCrLf
                messageText &= "Este producto es una versión electrónica de la Guía de Respuesta en Caso de Emergencia 2008." & vbCrLf & vbCrLf
                messageText &= "Líderes del proyecto:  Jean Tremblay, Marie Gagnon" & vbCrLf
                messageText &= "Programador y diseñador gráphico:  Luc Bernard, Sophie Roy, Claire Dubois" & vbCrLf & vbCrLf
                messageText &= "Este programa, contiene la Guía de Respuesta en Caso de Emergencia 2008, está sujeto a los derechos reservados de su Majestad la Reina en Derecho de Canadá, 2007, como fuera presentado por el Ministro de Transporte." & vbCrLf & vbCrLf
                messageText &= "Este software puede ser utilizado para consultar la GRE2008 sin permiso del Ministro de Transporte, pero no puede ser usado para ningún otro propósito, sin permiso por escrito del Ministro de Transporte." & vbCrLf & vbCrLf
                messageText &= "Para nuestro mejor conocimiento, ERGO 2008 Versión " & System.Windows.Forms.Application.ProductVersion & " es un programa libre de problemas y cuenta estrictamente con la información contenida en la Guía de Respuesta en Caso de Emergencia 2008 (GRE2008). Sin embargo, dada la naturaleza del software y hardware de la computadora, este programa no pretende reemplazar al libro Guía. Durante situaciones de emergencia, la información proporcionada por ERGO, en Las Guías individuales de respuesta a emergencia, la Tabla de distancias de aislamiento inicial y acción protectra, La lista de materiales reactivos al agua que producen gases tóxicos, debe verificarse para asegurarse que corresponden a la GRE2008, excepto cuando fuera publicada una 'fe de errata' para la Guía."
                frm = New frmMessageBox(messageText, "Acerca de la SELVAZA ERGO 2008", "Cerrar", Windows.Forms.DialogResult.OK, "", Windows.Forms.DialogResult.Cancel, 450, 425, False, selectedLanguage)

        End Select
        ' Must come after construction because the icon setter reads the language the constructor
        ' stored. Value 5 selects that language's title image and widens the dialog by the image
        ' width plus 15.
        frm.mbMessageIcon = 5
        ' Shown modally, and the dialog's result is not read back.
        frm.ShowDialog()
        frm = Nothing
        messageText = Nothing

    End Sub

    Private Sub HowToUseERGToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HowToUseERGToolStripMenuItem.Click

        Dim useERG As New frmUseERG

        ' The language is assigned before Show, so the window opens already in the current
        ' language.
        useERG.Language = selectedLanguage
        ' Shown modeless; clearing the local reference afterwards does not close the window.
        useERG.Show()
        useERG = Nothing
    End Sub

    ''' <summary>
    ''' The link target is handed to the shell, so it opens with whatever program is associated with
    ''' it.
    ''' </summary>
    Private Sub txtxtDocument_HypertextLinkClicked(ByVal sender As Object, ByVal e As HypertextLinkEventArgs) Handles txtxtDocument.HypertextLinkClicked
        'open link in default browser; Mono opens no link by itself, so xdg-open, the desktop's shell, is called
        System.Diagnostics.Process.Start("xdg-open", e.HypertextLink.Target)
    End Sub

    Private Sub tsmiRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiRefresh.Click

        'refresh datagrid results, depending on if currently
        'using basic or advanced search
        If searchCriteria.Count = 0 Then
            ' No advanced criteria are stored, so the grid is rebuilt in basic mode; both branches
            ' pass an empty second argument.
            UpdateDatagrid("basic", "")
        Else
            ' Any stored criterion selects the advanced mode.
            UpdateDatagrid("advanced", "")
        End If
    End Sub

    Private Sub dgvChemical_CellMouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvChemical.CellMouseDown
        ' if right mouse-button pressed show popup menu at appropriate location
        Dim ShowAt As Point

        ' Only the right button opens the menu; other clicks are left to the grid's normal
        ' handling.
        If e.Button = MouseButtons.Right Then

            ' Control.MousePosition is in screen coordinates, while Show(control, point) expects a
            ' point relative to the grid, so the position is converted first.
            ShowAt = dgvChemical.PointToClient(Control.MousePosition)

            Me.cmsDataGridView.Show(Me.dgvChemical, ShowAt)

        End If
    End Sub

    Private Sub tsmiShowAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiShowAll.Click

        'user selected option to show all entries
        searchCriteria = Nothing
        ' A fresh empty list makes later refreshes choose basic mode as well.
        searchCriteria = New ArrayList()

        ' All three search boxes are cleared so that none of them still shows an old term next to
        ' the full list.
        Me.txtSearchCriteria.Text = ""
        Me.tstxtSearch.Text = ""
        Me.txtCriteria.Text = ""

        ' Marks the title control with the "showall" tag, which code elsewhere reads.
        Me.UcGuidePageTitle1.Tag = "showall"

        ' Rebuilds the grid in basic mode with the criteria now empty.
        UpdateDatagrid("basic", "")

    End Sub

    Private Sub timerSearch_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerSearch.Tick

        ' Stopping first means each start of the timer yields exactly one check; the timer has to
        ' be started again for the next one.
        Me.timerSearch.Stop()
        ' Quick-search text of at least four characters, such as "acet", triggers the check, as
        ' does an open advanced panel. Text like "ace" with the panel hidden does nothing.
        If Me.tstxtSearch.Text.Length >= 4 Or Me.pnlSearch.Visible Then
            Me.CheckResultsMessage()
            Me.ShowStatusCaption()
        End If
    End Sub

    ''' <summary>
    '''generates the key for a material
    ''' </summary>
    ''' <param name="UnNumber">4 digit UN Number</param>
    ''' <param name="GuideNumber">3 digit ERG Guide Number</param>
    ''' <param name="DangerName">SELVAZA defined danger name (may be null)</param>
    ''' <returns>key for water reactive materials database file</returns>
    ''' <remarks></remarks>
    Private Function GenWaterKey(ByVal UnNumber As String, ByVal GuideNumber As String, ByVal DangerName As String) As String

        ' Holds the danger name with any apostrophes stripped.
        Dim result As String = ""

        'remove any "'" that may exist
        result = DangerName

        ' A Nothing danger name skips the replace and concatenates as an empty string, so the key
        ' is then just the two numbers joined together.
        If result IsNot Nothing AndAlso result.Contains("'") Then
            result = result.Replace("'", "")
        End If

        ' No separator is inserted between the parts. For example, "1234", "123" and "Acid's" give
        ' "1234123Acids".
        Return (UnNumber & GuideNumber & result)

    End Function

End Class
