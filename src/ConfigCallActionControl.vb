''' <summary>
''' Moves popup notification settings between an INI file section, the settings controls on this
''' control and a PopupConfigInfo held in ConfigInfo. ConfigLoad reads each key through the Win32
''' profile API, using the current control values as defaults. It builds a PopupConfigInfoNative,
''' stores it in ConfigInfo and then calls Initialize to push it back into the controls. ConfigSave
''' writes ConfigInfo back out, while ApplySetting and the test button both read the controls
''' through GetConfigByUI. ConfigSave and Initialize read ConfigInfo, so ConfigLoad or ApplySetting
''' must have run first.
''' </summary>
Public Class ConfigCallActionControl

#Region " PrivateMember "

    ''' <summary>
    ''' Buffer size in characters passed to GetPrivateProfileString; a stored value longer than this
    ''' is truncated to fit.
    ''' </summary>
    Private Const BUFF_LEN As Integer = 256

    ''' <summary>
    ''' Forwards to the ANSI kernel32 entry point declared below; the API returns zero on failure,
    ''' but ConfigSave ignores the result.
    ''' </summary>
    Private Shared Function WritePrivateProfileString(ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
        Return ConfigCallActionControl._WritePrivateProfileString(lpAppName, lpKeyName, lpString, lpFileName.Clone)
    End Function
    ''' <summary>
    ''' The "A" alias makes the key, value and path strings marshal in the system ANSI code page.
    ''' </summary>
    Private Declare Function _WritePrivateProfileString Lib "KERNEL32.DLL" Alias "WritePrivateProfileStringA" (ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer

    ''' <summary>
    ''' The API fills the builder with the stored value, or with lpDefault when the key or file is
    ''' absent, and returns the number of characters copied.
    ''' </summary>
    Private Shared Function GetPrivateProfileString(ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByRef lpReturnedString As System.Text.StringBuilder, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
        Return ConfigCallActionControl._GetPrivateProfileString(lpAppName, lpKeyName, lpDefault, lpReturnedString, nSize, lpFileName.Clone)
    End Function
    Private Declare Function _GetPrivateProfileString Lib "KERNEL32.DLL" Alias "GetPrivateProfileStringA" (ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As System.Text.StringBuilder, ByVal nSize As Integer, ByVal lpFileName As String) As Integer

#End Region

#Region " Class: PopupConfigInfo "

    ''' <summary>
    ''' Exposes the values PopupWindow consumes, derived from the raw struct: a set flag turns speed
    ''' or time into 0, and opacity becomes a fraction.
    ''' </summary>
    Friend Class PopupConfigInfo

        ''' <summary>
        ''' Left as a writable field; ConfigSave and Initialize read the raw fields here rather than
        ''' the derived properties.
        ''' </summary>
        Friend NativeInfo As PopupConfigInfoNative

        Public Sub New(ByVal configInfoNative As PopupConfigInfoNative)
            NativeInfo = configInfoNative
        End Sub

        Friend ReadOnly Property MaxRowCount() As Integer
            Get
                Return Me.NativeInfo.MaxRowCount
            End Get
        End Property

        Friend ReadOnly Property DisplayPosition() As PopupWindow.DisplayPositions
            Get
                Return Me.NativeInfo.DisplayPosition
            End Get
        End Property

        Friend ReadOnly Property DisplaySpeed() As Integer
            Get
                ' No-wait wins over the stored value, e.g. NoWait True with a value of 50 yields
                ' 0.
                If Me.NativeInfo.DisplaySpeedNoWait Then Return 0
                Return Me.NativeInfo.DisplaySpeedValue
            End Get
        End Property

        Friend ReadOnly Property DisplayTime() As Integer
            Get
                ' Keep mode likewise yields 0 whatever time value is stored.
                If Me.NativeInfo.DisplayTimeKeep Then Return 0
                Return Me.NativeInfo.DisplayTimeValue
            End Get
        End Property

        Friend ReadOnly Property Opacity() As Double
            Get
                ' Stored as a percentage, e.g. 80 becomes 0.8.
                Return Me.NativeInfo.Opacity / 100
            End Get
        End Property

        Friend ReadOnly Property IsDisplayAlways() As Boolean
            Get
                Return Me.NativeInfo.IsDisplayAlways
            End Get
        End Property

        Friend ReadOnly Property IsDisplayHide() As Boolean
            Get
                Return Me.NativeInfo.IsDisplayHide
            End Get
        End Property

    End Class

#End Region

#Region " Struct: PopupConfigInfoNative "

    ''' <summary>
    ''' Raw settings as saved and loaded; the custom speed and time values are kept even while their
    ''' flags are set, so they survive toggling.
    ''' </summary>
    Friend Structure PopupConfigInfoNative

        Friend MaxRowCount As Integer
        Friend DisplayPosition As PopupWindow.DisplayPositions
        Friend DisplaySpeedNoWait As Boolean
        Friend DisplaySpeedValue As Integer
        Friend DisplayTimeKeep As Boolean
        Friend DisplayTimeValue As Integer
        ''' <summary>
        ''' Percentage scale; ConfigLoad fills it through Int32.Parse.
        ''' </summary>
        Friend Opacity As Double
        ''' <summary>
        ''' ConfigLoad always sets these two flags as opposites, but GetConfigByUI copies each from
        ''' its own radio button.
        ''' </summary>
        Friend IsDisplayAlways As Boolean
        Friend IsDisplayHide As Boolean

    End Structure

#End Region

#Region " Method "

    ''' <summary>
    ''' Writes eight keys under the category section; IsDisplayHide gets no key of its own and is
    ''' rebuilt from DisplayCondition on load.
    ''' </summary>
    Friend Sub ConfigSave(ByVal iniFilePath As String, ByVal category As String)

        Dim ret As Integer
        Dim s As String = ""

        ' Implicit numeric-to-string conversion; the later value keys are written the same way.
        s = Me.ConfigInfo.NativeInfo.MaxRowCount
        ret = WritePrivateProfileString(category, "MaxRowCount", s, iniFilePath)
        ' Converting the enum to a string yields its underlying number, so the position is stored
        ' as an integer, the form ConfigLoad compares against.
        s = Int32.Parse(Me.ConfigInfo.NativeInfo.DisplayPosition).ToString
        ret = WritePrivateProfileString(category, "DisplayPosition", s, iniFilePath)
        ' Boolean flags are written as "1" or "0", the only form ConfigLoad treats as true or
        ' false.
        If Me.ConfigInfo.NativeInfo.DisplaySpeedNoWait Then
            s = "1"
        Else
            s = "0"
        End If
        ret = WritePrivateProfileString(category, "DisplaySpeedType", s, iniFilePath)
        s = Me.ConfigInfo.NativeInfo.DisplaySpeedValue
        ret = WritePrivateProfileString(category, "DisplaySpeedValue", s, iniFilePath)
        If Me.ConfigInfo.NativeInfo.DisplayTimeKeep Then
            s = "1"
        Else
            s = "0"
        End If
        ret = WritePrivateProfileString(category, "DisplayTimeType", s, iniFilePath)
        s = Me.ConfigInfo.NativeInfo.DisplayTimeValue
        ret = WritePrivateProfileString(category, "DisplayTimeValue", s, iniFilePath)
        s = Me.ConfigInfo.NativeInfo.Opacity
        ret = WritePrivateProfileString(category, "Opacity", s, iniFilePath)
        If Me.ConfigInfo.NativeInfo.IsDisplayAlways Then
            s = "1"
        Else
            s = "0"
        End If
        ' 1 means always display; 0 is read back as the hide condition.
        ret = WritePrivateProfileString(category, "DisplayCondition", s, iniFilePath)

    End Sub

    ''' <summary>
    ''' Each key defaults to what the controls currently show, so a missing key keeps the UI value;
    ''' e.g. MaxRowNumericUpDown at 5 and no MaxRowCount key gives "5" and then 5. A non-numeric
    ''' value leaves that struct field at zero or False instead.
    ''' </summary>
    Friend Sub ConfigLoad(ByVal iniFilePath As String, ByVal category As String)

        Dim ret As Integer
        Dim nativeInfo As New PopupConfigInfoNative
        ' One builder is reused for every key; each API call overwrites its contents.
        Dim s As New System.Text.StringBuilder(BUFF_LEN)

        Dim d As String = ""
        d = Me.MaxRowNumericUpDown.Value.ToString
        ret = GetPrivateProfileString(category, "MaxRowCount", d, s, BUFF_LEN, iniFilePath)
        If IsNumeric(s.ToString) Then nativeInfo.MaxRowCount = Int32.Parse(s.ToString)
        ' If no position button is checked, d still holds the MaxRowCount text and serves as the
        ' default.
        Select Case True
            Case Me.PositionBottomLeftRadioButton.Checked
                d = Int32.Parse(PopupWindow.DisplayPositions.BottomLeft).ToString
            Case Me.PositionBottomCenterRadioButton.Checked
                d = Int32.Parse(PopupWindow.DisplayPositions.BottomCenter).ToString
            Case Me.PositionBottomRightRadioButton.Checked
                d = Int32.Parse(PopupWindow.DisplayPositions.BottomRight).ToString
        End Select
        ret = GetPrivateProfileString(category, "DisplayPosition", d, s, BUFF_LEN, iniFilePath)
        ' A number matching none of the three positions leaves DisplayPosition at the enum's zero
        ' value.
        If IsNumeric(s.ToString) Then
            Select Case Int32.Parse(s.ToString)
                Case Int32.Parse(PopupWindow.DisplayPositions.BottomLeft)
                    nativeInfo.DisplayPosition = PopupWindow.DisplayPositions.BottomLeft
                Case Int32.Parse(PopupWindow.DisplayPositions.BottomCenter)
                    nativeInfo.DisplayPosition = PopupWindow.DisplayPositions.BottomCenter
                Case Int32.Parse(PopupWindow.DisplayPositions.BottomRight)
                    nativeInfo.DisplayPosition = PopupWindow.DisplayPositions.BottomRight
            End Select
        End If
        If Me.SpeedNoWaitRadioButton.Checked Then
            d = "1"
        Else
            d = "0"
        End If
        ret = GetPrivateProfileString(category, "DisplaySpeedType", d, s, BUFF_LEN, iniFilePath)
        If IsNumeric(s.ToString) Then
            ' Only exactly "1" sets the flag; any other number such as "2" clears it.
            If s.ToString = "1" Then
                nativeInfo.DisplaySpeedNoWait = True
            Else
                nativeInfo.DisplaySpeedNoWait = False
            End If
        End If
        d = Me.SpeedCustomValueNumericUpDown.Value.ToString
        ret = GetPrivateProfileString(category, "DisplaySpeedValue", d, s, BUFF_LEN, iniFilePath)
        If IsNumeric(s.ToString) Then nativeInfo.DisplaySpeedValue = Int32.Parse(s.ToString)
        If Me.TimeKeepRadioButton.Checked Then
            d = "1"
        Else
            d = "0"
        End If
        ret = GetPrivateProfileString(category, "DisplayTimeType", d, s, BUFF_LEN, iniFilePath)
        If IsNumeric(s.ToString) Then
            If s.ToString = "1" Then
                nativeInfo.DisplayTimeKeep = True
            Else
                nativeInfo.DisplayTimeKeep = False
            End If
        End If
        d = Me.TimeCustomValueNumericUpDown.Value.ToString
        ret = GetPrivateProfileString(category, "DisplayTimeValue", d, s, BUFF_LEN, iniFilePath)
        If IsNumeric(s.ToString) Then nativeInfo.DisplayTimeValue = Int32.Parse(s.ToString)
        d = Me.OpacityNumericUpDown.Value.ToString
        ret = GetPrivateProfileString(category, "Opacity", d, s, BUFF_LEN, iniFilePath)
        If IsNumeric(s.ToString) Then nativeInfo.Opacity = Int32.Parse(s.ToString)
        If Me.ConditionAlwaysRadioButton.Checked Then
            d = "1"
        Else
            d = "0"
        End If
        ret = GetPrivateProfileString(category, "DisplayCondition", d, s, BUFF_LEN, iniFilePath)
        ' A non-numeric value leaves both flags False, and Initialize then leaves the condition
        ' buttons as they were.
        If IsNumeric(s.ToString) Then
            If s.ToString = "1" Then
                nativeInfo.IsDisplayAlways = True
                nativeInfo.IsDisplayHide = False
            Else
                nativeInfo.IsDisplayAlways = False
                nativeInfo.IsDisplayHide = True
            End If
        End If

        ' ConfigInfo must be replaced before Initialize, because Initialize reads from it.
        Me.ConfigInfo = New PopupConfigInfo(nativeInfo)

        Initialize()

    End Sub

    ''' <summary>
    ''' Pushes ConfigInfo into the controls; setting a NumericUpDown Value outside its Minimum to
    ''' Maximum range throws ArgumentOutOfRangeException.
    ''' </summary>
    Friend Sub Initialize()

        Me.MaxRowNumericUpDown.Value = Me.ConfigInfo.NativeInfo.MaxRowCount
        ' A position outside the three cases checks no button and leaves the previous choice.
        Select Case Me.ConfigInfo.NativeInfo.DisplayPosition
            Case PopupWindow.DisplayPositions.BottomLeft
                Me.PositionBottomLeftRadioButton.Checked = True
            Case PopupWindow.DisplayPositions.BottomCenter
                Me.PositionBottomCenterRadioButton.Checked = True
            Case PopupWindow.DisplayPositions.BottomRight
                Me.PositionBottomRightRadioButton.Checked = True
        End Select
        Me.SpeedNoWaitRadioButton.Checked = Me.ConfigInfo.NativeInfo.DisplaySpeedNoWait
        Me.SpeedCustomRadioButton.Checked = Not Me.ConfigInfo.NativeInfo.DisplaySpeedNoWait
        Me.SpeedCustomValueNumericUpDown.Value = Me.ConfigInfo.NativeInfo.DisplaySpeedValue
        Me.TimeKeepRadioButton.Checked = Me.ConfigInfo.NativeInfo.DisplayTimeKeep
        Me.TimeCustomRadioButton.Checked = Not Me.ConfigInfo.NativeInfo.DisplayTimeKeep
        Me.TimeCustomValueNumericUpDown.Value = Me.ConfigInfo.NativeInfo.DisplayTimeValue
        Me.OpacityNumericUpDown.Value = Me.ConfigInfo.NativeInfo.Opacity
        ' The first true flag wins; with both False neither button is changed.
        Select Case True
            Case Me.ConfigInfo.NativeInfo.IsDisplayAlways
                Me.ConditionAlwaysRadioButton.Checked = True
                Me.ConditionHideRadioButton.Checked = False
            Case Me.ConfigInfo.NativeInfo.IsDisplayHide
                Me.ConditionAlwaysRadioButton.Checked = False
                Me.ConditionHideRadioButton.Checked = True
        End Select

    End Sub

    ''' <summary>
    ''' Commits the UI to ConfigInfo only; nothing reaches the INI file until ConfigSave.
    ''' </summary>
    Friend Sub ApplySetting()

        Me.ConfigInfo = GetConfigByUI()

    End Sub

    ''' <summary>
    ''' Builds a new config from the controls without touching ConfigInfo; Decimal control values
    ''' convert implicitly to Integer, with midpoints rounding to even, e.g. 2.5 becomes 2.
    ''' </summary>
    Friend Function GetConfigByUI() As PopupConfigInfo

        Dim configInfoNative As New PopupConfigInfoNative

        configInfoNative.MaxRowCount = Me.MaxRowNumericUpDown.Value
        Select Case True
            Case Me.PositionBottomLeftRadioButton.Checked
                configInfoNative.DisplayPosition = PopupWindow.DisplayPositions.BottomLeft
            Case Me.PositionBottomCenterRadioButton.Checked
                configInfoNative.DisplayPosition = PopupWindow.DisplayPositions.BottomCenter
            Case Me.PositionBottomRightRadioButton.Checked
                configInfoNative.DisplayPosition = PopupWindow.DisplayPositions.BottomRight
            ' Unknown is never matched by ConfigLoad's position cases if it is saved.
            Case Else
                configInfoNative.DisplayPosition = PopupWindow.DisplayPositions.Unknown
        End Select
        configInfoNative.DisplaySpeedNoWait = Me.SpeedNoWaitRadioButton.Checked
        configInfoNative.DisplaySpeedValue = Me.SpeedCustomValueNumericUpDown.Value
        configInfoNative.DisplayTimeKeep = Me.TimeKeepRadioButton.Checked
        configInfoNative.DisplayTimeValue = Me.TimeCustomValueNumericUpDown.Value
        ' Kept as a percentage here; only the Opacity property scales it.
        configInfoNative.Opacity = Me.OpacityNumericUpDown.Value
        configInfoNative.IsDisplayAlways = Me.ConditionAlwaysRadioButton.Checked
        configInfoNative.IsDisplayHide = Me.ConditionHideRadioButton.Checked

        Return New PopupConfigInfo(configInfoNative)

    End Function

#End Region

    ''' <summary>
    ''' Created on the first test click and reused afterwards, so test messages accumulate in one
    ''' window.
    ''' </summary>
    Private _popupWindow As PopupWindow
    ''' <summary>
    ''' Numbers the test messages for as long as this control lives.
    ''' </summary>
    Private _popupTestCount As Integer = 0

    Private Sub PopupTestButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PopupTestButton.Click

        If _popupWindow Is Nothing Then
            _popupWindow = New PopupWindow
        End If
        ' Uses the current control values rather than ConfigInfo, so the preview reflects edits
        ' that have not been applied.
        Dim popupConfigInfo As PopupConfigInfo = GetConfigByUI()
        _popupWindow.MaxRowCount = popupConfigInfo.MaxRowCount
        _popupWindow.DisplayPosition = popupConfigInfo.DisplayPosition
        _popupWindow.DisplaySpeed = popupConfigInfo.DisplaySpeed
        _popupWindow.DisplayTime = popupConfigInfo.DisplayTime
        _popupWindow.Opacity = popupConfigInfo.Opacity

        Dim r As Integer
        Dim g As Integer
        Dim b As Integer
        ' Seeded with the current millisecond; Next excludes its upper bound, so each channel
        ' falls in 128 to 255 and text stays light.
        Dim rand As New System.Random(System.DateTime.Now.Millisecond)
        r = rand.Next(128, 256)
        g = rand.Next(128, 256)
        b = rand.Next(128, 256)

        _popupTestCount += 1
        ' Prefixes an HH:mm:ss timestamp and the running count; the fixed Japanese text says the
        ' text color is random.
        _popupWindow.AppendMessage(DateTime.Now.ToString("[HH:mm:ss] ") & "テストメッセージ[" & _popupTestCount & "]　文字色はランダムです。", Color.FromArgb(r, g, b))

    End Sub

    ''' <summary>
    ''' Nothing until ConfigLoad or ApplySetting assigns it; ConfigSave and Initialize fail if
    ''' called before then.
    ''' </summary>
    Friend ConfigInfo As PopupConfigInfo

End Class
