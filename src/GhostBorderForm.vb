''' <summary>
''' A small window for picking which sides of a border are drawn. Clicking one of the four side
''' labels toggles that side's bit in _borderSet, repaints the labels, and raises
''' SelectedBorderChanged with the new combination. SetBorderColors is the only painter: a side
''' shows SelectedBorderColor when its bit is set and the form's own back color otherwise. It runs
''' on load, after each click, and whenever SelectedBorderSet is assigned. Dragging the title panel
''' with the left button moves the window from the grab point stored on mouse down.
''' </summary>
Public Class GhostBorderForm

    '１スレ専用のマウス座標パラメータ
    Private mousePoint As Point

    ''' <summary>
    ''' 選択されている枠線の色
    ''' </summary>
    ''' <remarks></remarks>
    Friend SelectedBorderColor As Color

    ''' <summary>
    ''' 選択されている枠線の組み合わせ
    ''' </summary>
    ''' <remarks></remarks>
    Friend _borderSet As CC_GhostLinkLabel.eBorderSet = CC_GhostLinkLabel.eBorderSet.None

    Public Sub New()
        InitializeComponent()
        ' MouseDown is wired here while MouseMove uses Handles; MouseDown must record mousePoint
        ' before any MouseMove so the drag offset starts from the grab point.
        AddHandler TitlePanel.MouseDown, AddressOf TitlePanel_MouseDown
    End Sub

    Friend Property SelectedBorderSet() As CC_GhostLinkLabel.eBorderSet
        Get
            Return _borderSet
        End Get
        Set(ByVal value As CC_GhostLinkLabel.eBorderSet)
            ' Assigning from outside repaints the labels but does not raise SelectedBorderChanged,
            ' so a caller pushing a value in gets no event back.
            _borderSet = value
            SetBorderColors()
        End Set
    End Property

    Friend Event SelectedBorderChanged(ByVal borderSet As CC_GhostLinkLabel.eBorderSet)

    Private Sub GhostBorderForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Paints the initial state, so a SelectedBorderColor and border set given before the form
        ' is shown appear at once.
        SetBorderColors()
    End Sub

    Private Sub BorderTopLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BorderTopLabel.Click
        'マス目に各ビット値を割り当てているので 2 の累乗を取り出す。
        Dim currentBit As Integer = CC_GhostLinkLabel.eBorderSet.Top

        ' The toggle uses subtraction and addition rather than Xor, and the test keeps it correct:
        ' the bit is only subtracted when present and only added when absent. For example, with
        ' Top and Left set, clicking Top leaves only Left, and clicking it again restores both.
        If (_borderSet And currentBit) > 0 Then
            _borderSet -= currentBit
        Else
            _borderSet += currentBit
        End If

        SetBorderColors()
        RaiseEvent SelectedBorderChanged(_borderSet)
    End Sub

    Private Sub BorderLeftLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BorderLeftLabel.Click
        'マス目に各ビット値を割り当てているので 2 の累乗を取り出す。
        Dim currentBit As Integer = CC_GhostLinkLabel.eBorderSet.Left

        If (_borderSet And currentBit) > 0 Then
            _borderSet -= currentBit
        Else
            _borderSet += currentBit
        End If

        SetBorderColors()
        RaiseEvent SelectedBorderChanged(_borderSet)
    End Sub

    Private Sub BorderBottomLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BorderBottomLabel.Click
        'マス目に各ビット値を割り当てているので 2 の累乗を取り出す。
        Dim currentBit As Integer = CC_GhostLinkLabel.eBorderSet.Bottom

        If (_borderSet And currentBit) > 0 Then
            _borderSet -= currentBit
        Else
            _borderSet += currentBit
        End If

        SetBorderColors()
        RaiseEvent SelectedBorderChanged(_borderSet)
    End Sub

    Private Sub BorderRightLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BorderRightLabel.Click
        'マス目に各ビット値を割り当てているので 2 の累乗を取り出す。
        Dim currentBit As Integer = CC_GhostLinkLabel.eBorderSet.Right

        If (_borderSet And currentBit) > 0 Then
            _borderSet -= currentBit
        Else
            SetBorderColors()
            _borderSet += currentBit
        End If

        SetBorderColors()
        RaiseEvent SelectedBorderChanged(_borderSet)
    End Sub

    Private Sub SetBorderColors()
        Dim currentBit As CC_GhostLinkLabel.eBorderSet = CC_GhostLinkLabel.eBorderSet.None
        Dim label As Label = Nothing

        '上枠
        currentBit = CC_GhostLinkLabel.eBorderSet.Top
        label = BorderTopLabel

        ' Each side is judged only by its own bit, so the four labels stay independent and any
        ' combination, including none, is shown.
        If (_borderSet And currentBit) > 0 Then
            label.BackColor = SelectedBorderColor
        Else
            ' Unselected sides take the form's back color and blend in; a later change to
            ' SelectedBorderColor appears only on the next repaint.
            label.BackColor = Me.BackColor
        End If

        '左枠
        currentBit = CC_GhostLinkLabel.eBorderSet.Left
        label = BorderLeftLabel

        If (_borderSet And currentBit) > 0 Then
            label.BackColor = SelectedBorderColor
        Else
            label.BackColor = Me.BackColor
        End If

        '右枠
        currentBit = CC_GhostLinkLabel.eBorderSet.Right
        label = BorderRightLabel

        If (_borderSet And currentBit) > 0 Then
            label.BackColor = SelectedBorderColor
        Else
            label.BackColor = Me.BackColor
        End If

        '下枠
        currentBit = CC_GhostLinkLabel.eBorderSet.Bottom
        label = BorderBottomLabel

        If (_borderSet And currentBit) > 0 Then
            label.BackColor = SelectedBorderColor
        Else
            label.BackColor = Me.BackColor
        End If
    End Sub

    Private Sub TitlePanel_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Only a left press records the grab point, matching the left-button check in MouseMove.
        If (e.Button And Windows.Forms.MouseButtons.Left) = Windows.Forms.MouseButtons.Left Then
            ' つかんだ位置を覚えておく (MouseMoveで移動量を求める)
            mousePoint = New Point(e.X, e.Y)
        End If
    End Sub

    Private Sub TitlePanel_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TitlePanel.MouseMove
        If (e.Button And Windows.Forms.MouseButtons.Left) = Windows.Forms.MouseButtons.Left Then
            ' e.X and e.Y are relative to TitlePanel, which moves with the form, so the difference
            ' from the grab point is exactly the cursor's travel. Grabbed at (10,5) with a move
            ' reported at (14,3), the form shifts 4 right and 2 up, and the cursor is back at
            ' (10,5) in panel terms.
            Me.Left += (e.X - mousePoint.X)
            Me.Top += (e.Y - mousePoint.Y)
        End If
    End Sub

End Class
