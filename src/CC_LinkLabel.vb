''' <summary>
''' Makes a label act as a clickable button or toggle whose colors follow its state. The shadowed
''' color properties only store values. SerColor copies the right pair onto the base ForeColor and
''' BackColor and repaints, so every setter calls it. A left mouse press flips Checked, mouse
''' movement paints the hover colors, and leaving restores the state colors through SerColor. In
''' Toggle mode, setting Checked also raises CheckedChanged once the label has a parent with a
''' created handle.
''' </summary>
Friend Class CC_LinkLabel : Inherits Label

    ''' <summary>
    ''' It is raised with Nothing as the event argument, so handlers must not rely on e.
    ''' </summary>
    Friend Event CheckedChanged(ByVal sender As CC_LinkLabel, ByVal e As EventArgs)

#Region "プロパティー"
    Public Enum eButtonType
        Button
        Toggle
    End Enum

    ''' <summary>
    ''' Button ignores Checked when choosing colors. Toggle shows the _Checked colors while Checked
    ''' is True.
    ''' </summary>
    Private _buttonType As eButtonType = eButtonType.Button
    <System.ComponentModel.Category("カスタム")> _
    <System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced), _
    System.ComponentModel.Browsable(True), _
    System.ComponentModel.Description("ボタン種類")> _
    Public Shadows Property ButtonType() As eButtonType
        Get
            Return _buttonType
        End Get
        Set(ByVal value As eButtonType)
            _buttonType = value
            SerColor()
        End Set
    End Property

    Private _checked As Boolean = False
    <System.ComponentModel.Browsable(True), _
    System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced), _
    System.ComponentModel.Category("カスタム"), _
    System.ComponentModel.Description("選択状態")> _
    Public Shadows Property [Checked]() As Boolean
        Get
            Return _checked
        End Get
        Set(ByVal value As Boolean)
            ' The state and the colors change even when the event is suppressed.
            _checked = value
            SerColor()
            ' Values set before the label sits on a parent whose handle exists raise nothing, for
            ' example while the form is being built. Button mode never raises the event.
            If _buttonType = eButtonType.Toggle AndAlso Me.Parent IsNot Nothing AndAlso Me.Parent.IsHandleCreated = True Then
                RaiseEvent CheckedChanged(Me, Nothing) '発生
            End If
        End Set
    End Property

    ''' <summary>
    ''' This starts from the base label's default color. The shadowing property hides the base one,
    ''' so what is drawn is whatever SerColor or the hover handler last copied to MyBase.
    ''' </summary>
    Private _foreColor As Color = MyBase.ForeColor
    <System.ComponentModel.Description("文字色"), _
    System.ComponentModel.Browsable(True), _
    System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced), _
    System.ComponentModel.Category("カスタム")> _
    Public Shadows Property ForeColor() As Color
        Get
            Return _foreColor
        End Get
        Set(ByVal value As Color)
            _foreColor = value
            SerColor()
        End Set
    End Property
    Private _backColor As Color = MyBase.BackColor
    <System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced), _
    System.ComponentModel.Category("カスタム"), _
    System.ComponentModel.Description("背景色"), _
    System.ComponentModel.Browsable(True)> _
    Public Shadows Property BackColor() As Color
        Get
            Return _backColor
        End Get
        Set(ByVal value As Color)
            _backColor = value
            SerColor()
        End Set
    End Property

    Private _foreColor_Checked As Color = MyBase.ForeColor
    <System.ComponentModel.Browsable(True), _
    System.ComponentModel.Description("文字色（選択）"), _
    System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced), _
    System.ComponentModel.Category("カスタム")> _
    Public Shadows Property ForeColor_Checked() As Color
        Get
            Return _foreColor_Checked
        End Get
        Set(ByVal value As Color)
            _foreColor_Checked = value
            SerColor()
        End Set
    End Property
    ''' <summary>
    ''' Pink is the only state color that does not start from a base default, so a checked toggle
    ''' shows a pink background unless this is changed.
    ''' </summary>
    Private _backColor_Checked As Color = Color.Pink
    <System.ComponentModel.Browsable(True), _
    System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced), _
    System.ComponentModel.Description("背景色（選択）"), _
    System.ComponentModel.Category("カスタム")> _
    Public Shadows Property BackColor_Checked() As Color
        Get
            Return _backColor_Checked
        End Get
        Set(ByVal value As Color)
            _backColor_Checked = value
            SerColor()
        End Set
    End Property

    Private _foreColor_Hover As Color = MyBase.ForeColor
    <System.ComponentModel.Description("文字色（マウス移動）"), _
    System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced), _
    System.ComponentModel.Browsable(True), _
    System.ComponentModel.Category("カスタム")> _
    Public Shadows Property ForeColor_Hover() As Color
        Get
            Return _foreColor_Hover
        End Get
        Set(ByVal value As Color)
            _foreColor_Hover = value
            SerColor()
        End Set
    End Property
    Private _backColor_Hover As Color = MyBase.BackColor
    <System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced), _
    System.ComponentModel.Category("カスタム"), _
    System.ComponentModel.Description("背景色（マウス移動）"), _
    System.ComponentModel.Browsable(True)> _
    Public Shadows Property BackColor_Hover() As Color
        Get
            Return _backColor_Hover
        End Get
        Set(ByVal value As Color)
            _backColor_Hover = value
            SerColor()
        End Set
    End Property
#End Region

    Public Sub New()
        MyBase.New()
        ' With AutoSize off, the label keeps its set size instead of fitting the text.
        MyBase.AutoSize = False
        ' This builds an underlined copy of the inherited font.
        MyBase.Font = New System.Drawing.Font(MyBase.Font, FontStyle.Underline)
    End Sub

    ''' <summary>
    ''' This flips Checked in both modes. In Button mode it only changes the stored value, since
    ''' SerColor ignores it there and the event is not raised.
    ''' </summary>
    Private Sub CC_LinkLabel_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Me.Checked = Not Me.Checked
        End If
    End Sub

    Private Sub CC_LabelButton_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        ' This runs on every move over the label and overrides the state colors, so even a checked
        ' toggle shows the hover colors until the pointer leaves.
        MyBase.ForeColor = Me.ForeColor_Hover
        MyBase.BackColor = Me.BackColor_Hover
    End Sub
    Private Sub CC_LabelButton_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseLeave
        ' Restores the Button or Toggle colors that the hover handler replaced.
        SerColor()
    End Sub

    ''' <summary>
    ''' Keeps the base colors in step with ButtonType, Checked and the stored colors. Any other
    ''' ButtonType value leaves them unchanged apart from the repaint.
    ''' </summary>
    Private Sub SerColor()
        Select Case Me.ButtonType
            Case eButtonType.Button
                MyBase.ForeColor = Me.ForeColor
                MyBase.BackColor = Me.BackColor
            Case eButtonType.Toggle
                If Me.Checked Then
                    MyBase.ForeColor = Me.ForeColor_Checked
                    MyBase.BackColor = Me.BackColor_Checked
                Else
                    MyBase.ForeColor = Me.ForeColor
                    MyBase.BackColor = Me.BackColor
                End If
        End Select
        ' Refresh repaints at once rather than waiting for a later paint message.
        MyBase.Refresh()
    End Sub

End Class
