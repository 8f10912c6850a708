Imports System.Data.SqlClient
Imports System.Collections.Generic
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports libERG

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents tsmiRefresh As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiShowAll As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handler can read and change
    ''' controls directly; it fires only while Enabled is True.
    ''' </summary>
    Friend WithEvents timerSearch As System.Windows.Forms.Timer
    Friend WithEvents lblAddInfo As System.Windows.Forms.Label
    Friend WithEvents txtSearchCriteria As System.Windows.Forms.TextBox
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel

    'REGION ENUMERATIONS

#Region " Enumerations "
    ''' <summary>
    ''' An unassigned Boolean field starts as False.
    ''' </summary>
    Private FormatDGV As Boolean

#End Region

    'REGION DECLARATIONS

#Region " Declarations "

#End Region

    'REGION GLOBALS

#Region " Globals "

    'DataViews
    Private dvMaterial As DataView
    ''' <summary>
    ''' A DataView presents a filtered and sorted view over a DataTable without copying the rows,
    ''' and a grid bound to it shows RowFilter or Sort changes immediately.
    ''' </summary>
    Private dvTIH As DataView
    Private dvWater As DataView
    Private dvChemical As DataView

    'Collections
    Private WaterArray As Collection

    'Boolean values
    Private AdvSearchMode As Boolean = False

    ' String to hold Selected Language
    Private selectedLanguage As String

    ' Boolean to hold value of printmenu to check to see if printmenu is being called by the application
    Private appPrintMenu As Boolean

    ' ERG object ... for storing reference to the erg data
    Private WELVITIAData As clsWELVITIAData

    ' Color object to hold values of color being used
    Private selectedColour As Drawing.Color

    'Table of contents array
    Private TOCArray As ArrayList

    'Cell style
    Private dgvCellstyle As DataGridViewCellStyle
    ''' <summary>
    ''' A second cell style lets grids apply two different appearances, for example to alternate or
    ''' highlighted rows, without changing the first style object that other cells share.
    ''' </summary>
    Private dgvCellstyle2 As DataGridViewCellStyle

    ''' <summary>
    ''' The non-generic Stack holds items as Object in last-in, first-out order, so anything popped
    ''' from WaterStack has to be cast back to its real type; Pop and Peek throw
    ''' InvalidOperationException when the stack is empty.
    ''' </summary>
    Private blankMaterial As clsDangerousGood
    Private WaterStack As Stack

    'create the search criteria arraylist
    Private searchCriteria As New ArrayList

    ' Class to hold switching languages
    Private switchLanguage As New clsSwitchLanguage

    'splash screen
    Private splashpage As Boolean

    'arrays for holding guide pages
    Private guidePages(61) As clsGuidePage
    ''' <summary>
    ''' A VB array bound of 61 gives 62 slots, indexed 0 through 61, and every slot starts as
    ''' Nothing. pagesLoaded starts as False, which makes it usable as a guard so the array is
    ''' filled only once.
    ''' </summary>
    Private pagesLoaded As Boolean

    'application units
    Private appUnits As String

    'error messages
    Private WELVITIAMessage As frmMessageBox

    'Print check
    Private checkPrint As Integer

#End Region

    ''' <summary>
    ''' BitBlt copies a rectangle of pixels from a source device context to a destination one; with
    ''' SRCCOPY the source pixels replace the destination pixels unchanged. It returns False on
    ''' failure. An HDC obtained through Graphics.GetHdc has to be handed back with ReleaseHdc
    ''' before that Graphics object is used again.
    ''' </summary>
    Private Declare Auto Function BitBlt Lib "gdi32.dll" (ByVal hdcDest As IntPtr, ByVal nXDest As Integer, ByVal nYDest As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hdcSrc As IntPtr, ByVal nXSrc As Integer, ByVal nYSrc As Integer, ByVal dwRop As Integer) As Boolean

    ' Raster operation code for a straight copy
    Const SRCCOPY As Integer = &HCC0020


    ' Welcome Form

    Private tmpWelcome As frmWelcome

    ''' <summary>
    ''' InitializeComponent creates every control field declared above and wires its events, so any
    ''' constructor code that touches those fields must come after this call, or it would meet
    ''' Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The components container owns the designer-added non-control components, such as timers,
        ' tooltips and image lists, and disposing it releases them. When disposing is False, the
        ' call has come from the finalizer and those managed objects are left alone.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Because this call sits in the Finally block, the base Form dispose always runs, even
            ' if disposing the components throws. That base dispose releases the window handle and
            ' the child controls.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
