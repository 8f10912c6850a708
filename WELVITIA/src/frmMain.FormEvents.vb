Imports libERG

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


    'Data views that will be set as the sources for the 4 DGVs that hold information.

    'Collections to do helpful purposes/temporarily hold useful information.

    'when searching, this keeps track of what notes to look for.

    'stores the language selected by the user.

    'If a user wants to print the material notes.

    'The class that will load all of the information into the collections.

    'Collection to style the cells in the DGVs

    'This add a blank dangerous good class since it cannot be set to nothing without creating an error. Now all one has to do is 
    'check if the DG ID matches the DGName property to see if this is referring to a actual DG object. 

    'This holds the last 20 water sources entered by the user. Value restorable upon next entry for the Evac Distance.

    'holds the guide page graphics.

    'holds the units selected.

    'handles the form messages.

    ''' <summary>
    ''' Defaults are assigned before ReadXML(True), so any value found in the saved settings
    ''' replaces them, and anything missing from the settings keeps its default.
    ''' </summary>
    Private Sub frmMain_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        appPrintMenu = True
        selectedColour = Color.FromArgb(153, 204, 153)

        FormatDGV = True
        selectedLanguage = "ENG"
        appUnits = "METRIC"
        pagesLoaded = False
        'On form_load, the XML file is loaded and default settings are restored. The reason that ReadXML(true) is used in form_load is 
        'because ReadXML() is flaged to check the XML everytime the form is re-opened(Form was made to hide instead of unloading). 
        ReadXML(True)
        ' Runs after ReadXML so that a language restored from settings is applied rather than the
        ' hard-coded ENG default.
        SetLanguage(selectedLanguage)

    End Sub

    Private Sub frmMain_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' CancelAsync only requests a stop; closing carries on without waiting, and the worker has
        ' to check CancellationPending itself to end.
        If BackgroundWorker1.IsBusy = True Then
            BackgroundWorker1.CancelAsync()
        End If

        ' The data object may never have been created, so it is cleared only when it exists.
        If Not WELVITIAData Is Nothing Then

            'clear material information
            WELVITIAData.Clear()
            WELVITIAData = Nothing

        End If


        ' Expects guidePages to hold at least 62 entries, indexed 0 to 61.
        For count As Integer = 0 To 61
            guidePages(count) = Nothing
        Next

        guidePages = Nothing

        ' In Visual Basic, assigning Nothing to a value type stores its default, so Booleans
        ' become False, Integers become 0 and the Color becomes Color.Empty here and below.
        FormatDGV = Nothing

        dvMaterial = Nothing
        dvTIH = Nothing
        dvWater = Nothing
        dvChemical = Nothing

        'cellstyle clear
        dgvCellstyle = Nothing

        WaterArray = Nothing
        selectedLanguage = Nothing
        appPrintMenu = Nothing
        selectedColour = Nothing
        blankMaterial = Nothing

        WELVITIAMessage = Nothing

        WaterStack = Nothing

        pagesLoaded = Nothing
        appUnits = Nothing
        checkPrint = Nothing

        AdvSearchMode = Nothing

    End Sub

    ''' <summary>
    ''' Focus is set in Shown rather than Load because a control can only take focus once the form
    ''' is visible.
    ''' </summary>
    Private Sub frmMain_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown

        'When the form loads, automatically put the focus to the ID/NAME search box.
        tstxtSearch.Focus()

    End Sub

End Class
