' Holds two update-check options, automatic checking and ignoring a known version, saves them to
' an INI file section through the Win32 profile-string API, and lets the user run a version check
' on demand. The option state lives in two private flags that are mirrored to the checkboxes.
' ConfigLoad reads the file into the flags and calls Initialize to push them to the checkboxes,
' ApplySetting copies the checkboxes back into the flags, and ConfigSave writes the flags.
' ConfigSave writes the flags rather than the checkboxes, so ApplySetting must run first for the
' user's edits to be stored. Manual checks go through the VersionChecker instance, whose
' CheckComplated event drives the result messages.
Imports System.Text

Imports System.Runtime.InteropServices

Imports System.ComponentModel
Imports System.Security

Public Class ConfigVersionControl

    'ConfigVersionControl
    '123456789_123456789_123456789_123456789_123456789_123456789_123456789_123456789_123456789_123456789_123456789_123456789_123456789_123456789_123456789_123456789_



#Region "定数"

    ''' <summary>
    ''' Serves as both the read buffer's capacity and the nSize passed to GetPrivateProfileString,
    ''' so stored values longer than this come back cut short by the API.
    ''' </summary>
    Const BUFF_LEN As Integer = 256

#End Region


#Region "PinvokeAPI定義"


    ''' <summary>
    ''' These are the ANSI entry points, so section, key, value and path strings are converted using
    ''' the system code page.
    ''' </summary>
    Private Declare Ansi Function _WritePrivateProfileString Lib "KERNEL32.DLL" Alias "WritePrivateProfileStringA" _
        (ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer

    Private Declare Ansi Function _GetPrivateProfileString Lib "KERNEL32.DLL" Alias "GetPrivateProfileStringA" _
        (ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As StringBuilder, ByVal nSize As Integer, ByVal lpFileName As String) As Integer


    Private Shared Function WritePrivateProfileString(ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
        Return _WritePrivateProfileString(lpAppName, lpKeyName, lpString, CStr(lpFileName.Clone()))
    End Function
    Private Shared Function GetPrivateProfileString(ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByRef lpReturnedString As StringBuilder, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
        Return _GetPrivateProfileString(lpAppName, lpKeyName, lpDefault, lpReturnedString, nSize, CStr(lpFileName.Clone()))
    End Function

#End Region


#Region "コントロール"

    ''' <summary>
    ''' Declared WithEvents so that VerChecker_CheckComplated can attach to its CheckComplated event
    ''' with a Handles clause.
    ''' </summary>
    Private WithEvents VerChecker As VersionChecker = New VersionChecker

#End Region


#Region "メンバ"

    ''' <summary>
    ''' These are the stored option flags. Only ConfigLoad and ApplySetting change them, and
    ''' ConfigSave and the read-only properties read them.
    ''' </summary>
    Private _AutoCheck As Boolean
    Private _IgnoreKnownVersion As Boolean

#End Region


#Region "プロパティ"

    ''' <summary>
    ''' These properties are backed by labels, so the label text itself is the stored value and
    ''' reading returns whatever the form currently shows.
    ''' </summary>
    Friend Property ProductName() As String
        Get
            Return NameLabel.Text
        End Get
        Set(ByVal value As String)
            NameLabel.Text = value
        End Set
    End Property

    Friend Property Version() As String
        Get
            Return VersionLabel.Text
        End Get
        Set(ByVal value As String)
            VersionLabel.Text = value
        End Set
    End Property

    Friend Property Copyright() As String
        Get
            Return CopyrightLabel.Text
        End Get
        Set(ByVal value As String)
            CopyrightLabel.Text = value
        End Set
    End Property

    ''' <summary>
    ''' The text set here is what DistributeLinkLabel_LinkClicked passes to Process.Start.
    ''' </summary>
    Friend Property Distrobute() As String
        Get
            Return DistributeLinkLabel.Text
        End Get
        Set(ByVal value As String)
            DistributeLinkLabel.Text = value
        End Set
    End Property

    Friend ReadOnly Property AutoCheck() As Boolean
        Get
            Return _AutoCheck
        End Get
    End Property

    Friend ReadOnly Property IgnoreKnownVersion() As Boolean
        Get
            Return _IgnoreKnownVersion
        End Get
    End Property

#End Region


#Region "メソッド"

    ''' <summary>
    ''' Writes each flag as "1" or "0" under the given section, using the same key names that
    ''' ConfigLoad reads.
    ''' </summary>
    Friend Sub ConfigSave(ByVal iniFilePath As String, ByVal category As String)

        Dim value As String = ""

        If _AutoCheck Then
            value = "1"
        Else
            value = "0"
        End If

        WritePrivateProfileString(category, "AutoCheck", value, iniFilePath)


        If _IgnoreKnownVersion Then
            value = "1"
        Else
            value = "0"
        End If

        WritePrivateProfileString(category, "IgnoreKnownVersion", value, iniFilePath)

    End Sub

    Friend Sub ConfigLoad(ByVal iniFilePath As String, ByVal category As String)

        ' One buffer serves both reads, and each GetPrivateProfileString call overwrites its
        ' contents.
        Dim value As New StringBuilder(BUFF_LEN)
        Dim default_value As String = ""

        ' The current checkbox state becomes the default, so a missing key or missing file leaves
        ' the flag matching what the checkbox shows.
        If Me.AutoCheckCheckbox.Checked Then
            default_value = "1"
        Else
            default_value = "0"
        End If

        GetPrivateProfileString(category, "AutoCheck", default_value, value, BUFF_LEN, iniFilePath)

        ' Only numeric text changes the flag. "0" gives False and any other number, such as "2" or
        ' "-1", gives True. Non-numeric text such as "yes" leaves the flag at its previous value.
        If IsNumeric(value.ToString) Then
            If value.ToString = "0" Then
                _AutoCheck = False
            Else
                _AutoCheck = True
            End If
        End If

        If Me.IgnoreKnownVersionCheckBox.Checked Then
            default_value = "1"
        Else
            default_value = "0"
        End If

        GetPrivateProfileString(category, "IgnoreKnownVersion", default_value, value, BUFF_LEN, iniFilePath)

        If IsNumeric(value.ToString) Then
            If value.ToString = "0" Then
                _IgnoreKnownVersion = False
            Else
                _IgnoreKnownVersion = True
            End If
        End If

        ' Pushes the loaded flags to the checkboxes so the form matches the file.
        Initialize()

    End Sub

    ''' <summary>
    ''' Setting Checked raises AutoCheckCheckbox_CheckedChanged when the value actually changes,
    ''' which updates whether the ignore option is enabled.
    ''' </summary>
    Friend Sub Initialize()
        Me.AutoCheckCheckbox.Checked = _AutoCheck
        Me.IgnoreKnownVersionCheckBox.Checked = _IgnoreKnownVersion
    End Sub

    ''' <summary>
    ''' Commits the checkbox state into the flags and must be called before ConfigSave for edits to
    ''' be saved.
    ''' </summary>
    Public Sub ApplySetting()
        _AutoCheck = Me.AutoCheckCheckbox.Checked
        _IgnoreKnownVersion = Me.IgnoreKnownVersionCheckBox.Checked
    End Sub

#End Region


#Region "イベント"

    Private Sub DistributeLinkLabel_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles DistributeLinkLabel.LinkClicked

        If Me.DistributeLinkLabel.Text.Length > 0 Then
            Process.Start(Me.DistributeLinkLabel.Text)
        End If

    End Sub

    Private Sub AutoCheckCheckbox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutoCheckCheckbox.CheckedChanged

        ' The ignore-known-version checkbox is enabled only while automatic checking is checked.
        ' Disabling it keeps its checked value, so ApplySetting still reads that value.
        If Me.AutoCheckCheckbox.Checked Then
            Me.IgnoreKnownVersionCheckBox.Enabled = True
        Else
            Me.IgnoreKnownVersionCheckBox.Enabled = False
        End If

    End Sub

    Private Sub CheckButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckButton.Click

        ' The endpoint, application name and version sent to the checker are fixed here and are
        ' not taken from the Version property.
        Dim url As String = "http://updates.example/dol/tool/ver_check.php"
        Dim appName As String = "JALMERIX"
        Dim appVer As String = "2.2.1.0"

        Dim check_success As Boolean = False
        ' Any exception from Check is swallowed and counted as a failure, so the user sees the
        ' same error message either way.
        Try
            check_success = Me.VerChecker.Check(url, appName, appVer)
        Catch ex As Exception
        End Try

        ' On failure the checker's navigation is stopped before the error box appears. On success
        ' nothing is shown here, and the outcome is reported by VerChecker_CheckComplated.
        If check_success = False Then
            Me.VerChecker.NavigateStop()
            MsgBox("バージョンチェックに失敗しました。", MsgBoxStyle.Critical)
        End If

    End Sub

#End Region


#Region "イベントコールバック"

    ''' <summary>
    ''' Maps the checker's result to a message box. Results outside the four handled cases show
    ''' nothing.
    ''' </summary>
    Private Sub VerChecker_CheckComplated(ByVal checkResult As VersionChecker.CheckResult) Handles VerChecker.CheckComplated

        Const caption As String = "DOLログ見張り台 ver2.2.1.0"

        Select Case checkResult.Result
            Case VersionChecker.CheckResult.Results.IsSame
                Dim msg As String
                msg = "ご利用のバージョンは最新版です。"
                MsgBox(msg, MsgBoxStyle.Information, caption)

            Case VersionChecker.CheckResult.Results.IsOld
                ' Offers to open the distribution page only when VersionInfo has a non-blank URL
                ' entry. Otherwise only the new version number is reported.
                If checkResult.VersionInfo.ContainsKey("URL") AndAlso CStr(checkResult.VersionInfo("URL")).Trim.Length > 0 Then
                    Dim msg As String
                    msg = "バージョン" & checkResult.VersionInfo("Version") & "が公開されています。" & vbCrLf
                    msg = msg & "配布元を確認しますか？"
                    Dim ret As MsgBoxResult = MsgBox(msg, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, caption)
                    If ret = MsgBoxResult.Yes Then
                        Dim target As Uri = Nothing
                        If Uri.TryCreate(CStr(checkResult.VersionInfo("URL")).Trim, UriKind.Absolute, target) AndAlso _
                            (target.Scheme = Uri.UriSchemeHttp OrElse target.Scheme = Uri.UriSchemeHttps) Then
                            Process.Start(target.AbsoluteUri)
                        End If
                    End If

                Else
                    Dim msg As String
                    msg = "バージョン" & checkResult.VersionInfo("Version") & "が公開されています。"
                    MsgBox(msg, MsgBoxStyle.Information, caption)

                End If

            Case VersionChecker.CheckResult.Results.IsFailed
                Dim msg As String
                msg = "バージョンチェックに失敗しました。" & vbCrLf
                msg = msg & "時間をおいて再試行するか、配布元を確認してください。"
                MsgBox(msg, MsgBoxStyle.Exclamation, caption)

            Case VersionChecker.CheckResult.Results.IsNew
                Dim msg As String
                msg = "未公開バージョンを使ってるお前は何者だああああ( ﾟДﾟ)"
                MsgBox(msg, MsgBoxStyle.Question, caption)

            Case Else
                Exit Sub
        End Select

    End Sub

#End Region

End Class
