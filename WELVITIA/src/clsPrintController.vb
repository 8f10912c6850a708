Imports System.Drawing.Printing

Public Class clsPrintController
    Inherits PrintController

    Dim m_parent As Form

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Must be called before printing starts, because OnStartPage draws through this form.
    ''' </summary>
    Public Sub SetParent(ByVal Parent As Form)
        m_parent = Parent
    End Sub

    ''' <summary>
    ''' Each page gets a fresh Graphics from the parent form, so page output goes onto that form
    ''' rather than a printer.
    ''' </summary>
    Public Overrides Function OnStartPage(ByVal document As System.Drawing.Printing.PrintDocument, _
                    ByVal e As System.Drawing.Printing.PrintPageEventArgs) As System.Drawing.Graphics

        Return m_parent.CreateGraphics()
    End Function


End Class
