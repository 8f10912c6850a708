Imports libERG
Namespace PictureControl
''' <summary>
''' Wraps one stretched picture box showing a guide image and re-raises its mouse actions as the
''' control's own events, with the control itself as sender so handlers can read GuideNumber, Small
''' and Large from it. The clsERGImage constructor copies the guide number, both sizes and the image
''' and starts the control at its small size; the parameterless one leaves these for the properties
''' to fill.
''' </summary>
Public Class ucPic

    Private smallImage As New Size
    Private largeImage As New Size
    Private m_guidenumber As Integer
    Event PictureDoubleClick(ByVal sender As Object, ByVal e As MouseEventArgs)
    Event PictureLeftClick(ByVal sender As Object, ByVal e As EventArgs)
    Event PictureRightClick(ByVal sender As Object, ByVal e As EventArgs)
    Event PictureMouseHover(ByVal sender As Object, ByVal e As EventArgs)

    Public Sub New()
        InitializeComponent()
    End Sub
    Public Sub New(ByVal ERGImage As clsERGImage)
        InitializeComponent()
        m_guidenumber = ERGImage.ERGGuideNumber
        smallImage = ERGImage.ERGSmall
        largeImage = ERGImage.ERGLarge
        Me.Size = smallImage
        picOne.Image = ERGImage.ERGImage

    End Sub

    Public Overloads Property Picture() As Image
        Get
            Return picOne.Image
        End Get
        Set(ByVal Value As Image)
            picOne.Image = Value
        End Set
    End Property

    ''' <summary>
    ''' Small and Large only store sizes; assigning either does not resize the control.
    ''' </summary>
    Public Property Large() As Size
        Get
            Return largeImage
        End Get
        Set(ByVal Value As Size)
            largeImage = Value
        End Set
    End Property

    Public Property Small() As Size
        Get
            Return smallImage
        End Get
        Set(ByVal Value As Size)
            smallImage = Value
        End Set
    End Property

    Public Property GuideNumber() As Integer
        Get
            Return m_guidenumber
        End Get
        Set(ByVal Value As Integer)
            m_guidenumber = Value
        End Set
    End Property

    ''' <summary>
    ''' Passes the original MouseEventArgs on, so handlers still get the button and position of the
    ''' double-click.
    ''' </summary>
    Private Sub picOne_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picOne.MouseDoubleClick
        RaiseEvent PictureDoubleClick(Me, e)
    End Sub

    Private Sub picOne_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picOne.MouseDown
        ' The left and right buttons raise their events on press rather than release; other
        ' buttons are ignored.
        Select Case e.Button
            Case Windows.Forms.MouseButtons.Left
                RaiseEvent PictureLeftClick(Me, e)
            Case Windows.Forms.MouseButtons.Right
                RaiseEvent PictureRightClick(Me, e)
        End Select
    End Sub

    Private Sub picOne_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles picOne.MouseHover
        RaiseEvent PictureMouseHover(Me, e)
    End Sub
End Class
End Namespace
