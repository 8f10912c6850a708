Public Class frmMessageBox

    ''' <summary>
    ''' Read once, in Load; when true the form beeps as it opens.
    ''' </summary>
    Private systemBeep As Boolean

    ''' <summary>
    ''' Also read by the message-text setter, which hides the icon box only while this is still 4.
    ''' </summary>
    Dim messageIconID As Integer = 4 'default for no icon
    Dim selectedLanguage As String = ""
    ''' <summary>
    ''' Chooses the read-only scrolling text box over the label. The icon setter reads this field,
    ''' so it must be set before mbMessageIcon is assigned.
    ''' </summary>
    Dim mbScroll As Boolean = False

    ''' <summary>
    ''' Keeps the designer defaults: OK and Cancel buttons, an empty message and no icon.
    ''' </summary>
    Public Sub New()

        'This constructor will handle the case where the form is 
        'instantiated using the new keyword. It does not display 
        'any data or prompt the user in any way.
        InitializeComponent()
        Me.StartPosition = FormStartPosition.CenterScreen

    End Sub

    ''' <summary>
    ''' Order matters here. The text is applied while the icon ID is still 4, and the scroll flag
    ''' and language are stored so that a later mbMessageIcon assignment can use them.
    ''' </summary>
    Sub New(ByVal message As String, ByVal caption As String, ByVal acceptText As String, ByVal rsltAccept As System.Windows.Forms.DialogResult, ByVal cancelText As String, Optional ByVal rsltCancel As System.Windows.Forms.DialogResult = DialogResult.Cancel, Optional ByVal mbWidth As Integer = 200, Optional ByVal mbHeight As Integer = 120, Optional ByVal mbBeep As Boolean = False, Optional ByVal language As String = "ENG", Optional ByVal scroll As Boolean = False)

        'handles the case where the form is instantiated with default message box
        'properties.

        InitializeComponent()
        With Me
            Me.mbMessageText = message
            Me.mbAcceptText = acceptText
            Me.mbAcceptValue = rsltAccept
            Me.mbCancelText = cancelText
            Me.mbCancelValue = rsltCancel
            Me.mbCaption = caption
            ' The defaults of 200 by 120 match the size that mbReset restores.
            Me.Height = mbHeight
            Me.Width = mbWidth
            Me.StartPosition = FormStartPosition.CenterScreen
            systemBeep = mbBeep
            'single button frmMessageBox
            If cancelText = "" Then
                ' With a single button it is centered. At width 450 its Left is 225 - 37.5 =
                ' 187.5, which the implicit Integer conversion rounds to 188.
                Me.btnAccept.Left = (Me.Width / 2) - (Me.btnAccept.Width / 2)
                Me.btnCancel.Visible = False
            End If
            'decide to show text in scrollable text box
            mbScroll = scroll
            ' Both controls sit in the same place. Label mode brings the label forward; scroll
            ' mode shows the text box and hides the label.
            If mbScroll = False Then
                Me.lblMessage.BringToFront()
            Else
                Me.txtMessage.BringToFront()
                Me.txtMessage.Visible = True
                Me.lblMessage.Visible = False
            End If
            ' The icon box stays hidden until an image is assigned through mbMessageIcon.
            Me.pbIcon.Visible = False
            Me.selectedLanguage = language
        End With

    End Sub

    Public Property mbCaption() As String
        Get
            Return Me.Text
        End Get
        Set(ByVal Value As String)
            Me.Text = Value
        End Set
    End Property

    Public Property mbMessageIcon() As Integer
        Get
            Return messageIconID
        End Get
        Set(ByVal Value As Integer)
            messageIconID = Value
            ' Values 0 to 3 index ilIcons, and 4 clears the image. Value 5 picks from ilTitle by
            ' language; any other value or language leaves the previous image in place.
            Select Case messageIconID
                Case 0 ' alert icon 
                    pbIcon.Image = ilIcons.Images(0)
                Case 1 ' information icon 
                    pbIcon.Image = ilIcons.Images(1)
                Case 2 ' error icon 
                    pbIcon.Image = ilIcons.Images(2)
                Case 3 ' apprehensive icon 
                    pbIcon.Image = ilIcons.Images(3)
                Case 4 ' no icon
                    pbIcon.Image = Nothing
                Case 5 'language dependent ERG GMU 2008 title image
                    Select Case selectedLanguage
                        Case "ENG"
                            pbIcon.Image = ilTitle.Images(0)
                        Case "FRA"
                            pbIcon.Image = ilTitle.Images(1)
                        Case "SPA"
                            pbIcon.Image = ilTitle.Images(2)
                    End Select
            End Select
            ' The box is sized to the image so that StretchImage draws it without scaling.
            If pbIcon.Image Is Nothing = False Then 'Icon set by programmer
                pbIcon.Width = pbIcon.Image.Width
                pbIcon.Height = pbIcon.Image.Height
                pbIcon.BringToFront()
                If mbScroll = False Then
                    lblMessage.Left = (pbIcon.Left + pbIcon.Width) + 5
                    lblMessage.BringToFront()
                Else
                    txtMessage.Left = (pbIcon.Left + pbIcon.Width) + 5
                    txtMessage.BringToFront()
                    txtMessage.Visible = True
                    lblMessage.Visible = False
                End If
                ' Every assignment that has an image adds the image width plus 15 to the form. For
                ' example, with an image 35 wide, Left 8 and a form width of 450, the form becomes
                ' 500 and the label becomes 500 - (8 + 35 + 5 + 8) = 444 wide.
                Me.Width = Me.Width + pbIcon.Width + 15
                lblMessage.Width = Me.Width - ((pbIcon.Left + pbIcon.Width + 5) + 8)
                If Value = 5 Then 'language dependent title graPhics
                    pbIcon.Top = 8
                Else
                    ' Centers the icon on the label. With the designer layout, a label height of
                    ' 48 and an icon height of 32 give Top = 8 + 8 = 16; the title image is pinned
                    ' at 8 instead.
                    pbIcon.Top = lblMessage.Top + ((lblMessage.Height - pbIcon.Height) / 2)
                End If
                pbIcon.Visible = True
            Else
                If mbScroll = False Then ' yikes, no icons at all 
                    lblMessage.BringToFront()
                Else
                    txtMessage.BringToFront()
                    txtMessage.Visible = True
                    lblMessage.Visible = False
                End If
                pbIcon.Visible = False
            End If
        End Set
    End Property

    Public Property mbAcceptText() As String
        Get
            Return btnAccept.Text
        End Get
        Set(ByVal Value As String)
            btnAccept.Text = Value
        End Set
    End Property

    Public Property mbCancelText() As String
        Get
            Return btnCancel.Text
        End Get
        Set(ByVal Value As String)
            btnCancel.Text = Value
        End Set
    End Property

    Public Property mbAcceptValue() As System.Windows.Forms.DialogResult
        Get
            Return btnAccept.DialogResult
        End Get
        Set(ByVal Value As System.Windows.Forms.DialogResult)
            btnAccept.DialogResult = Value
        End Set
    End Property

    Public Property mbCancelValue() As System.Windows.Forms.DialogResult
        Get
            Return btnCancel.DialogResult
        End Get
        Set(ByVal Value As System.Windows.Forms.DialogResult)
            btnCancel.DialogResult = Value
        End Set
    End Property

    Public Property mbMessageText() As String
        Get
            Return lblMessage.Text
        End Get
        Set(ByVal Value As String)
            ' Both controls get the text, so either display mode works without assigning it again.
            lblMessage.Text = Value
            txtMessage.Text = Value
            ' Uses the icon ID current at assignment time; any value other than 4 moves both
            ' controls to the right of the icon box.
            If mbMessageIcon = 4 Then
                pbIcon.Visible = False
            Else
                'if has icon, reset message left position
                pbIcon.Visible = True
                lblMessage.Left = (pbIcon.Left + pbIcon.Width) + 5
                txtMessage.Left = (pbIcon.Left + pbIcon.Width) + 5
            End If
        End Set
    End Property

    Public Property mbWidth() As Integer
        Get
            Return Me.Width
        End Get
        Set(ByVal Value As Integer)
            Me.Width = Value
        End Set
    End Property

    Public Property mbHeight() As Integer
        Get
            Return Me.Height
        End Get
        Set(ByVal Value As Integer)
            Me.Height = Value
        End Set
    End Property

    ''' <summary>
    ''' Restores the default size and clears the text, caption and image. The icon ID, the button
    ''' texts and the scrolling box's text are left as they were.
    ''' </summary>
    Public Sub mbReset()

        Me.Width = 200
        Me.Height = 120
        Me.lblMessage.Text = ""
        Me.Text = ""
        pbIcon.Image = Nothing
        pbIcon.Visible = False

    End Sub

    Private Sub btnAccept_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAccept.Click

        ' Closing ends ShowDialog, which returns the value set here to the caller.
        Me.DialogResult = mbAcceptValue
        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        ' Closing ends ShowDialog, which returns the cancel value to the caller.
        Me.DialogResult = mbCancelValue
        Me.Close()

    End Sub

    Private Sub frmMessageBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Beep plays the system sound once, before the form is first shown.
        If systemBeep = True Then
            Beep()
        End If
    End Sub

End Class
