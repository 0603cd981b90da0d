' Saves a form's position, size and window state in one section of an INI file, and keeps extra
' key/value settings for the same section. The constructor applies any stored values to the form,
' takes a snapshot of its bounds, and hooks Resize, Move and FormClosing. The handlers refresh
' that snapshot only while the form is in Normal state. Closing writes the snapshot and then every
' value buffered by PutSetting. All file access goes through the ANSI GetPrivateProfileStringA and
' WritePrivateProfileStringA wrappers.
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Windows.Forms.FormWindowState
Public Class FormInfoKeeper
    ' ReSharper disable InconsistentNaming
    Private Const BUFF_LEN As Integer = 256
    ' ReSharper restore InconsistentNaming

    Private _form As Form = Nothing
    Private _filePath As String = String.Empty
    Private _section As String = String.Empty

    ''' <summary>
    ''' Integer.MinValue marks a value not yet captured; the constructor overwrites all five from
    ''' the form before any handler runs.
    ''' </summary>
    Private _top As Integer = Integer.MinValue
    Private _left As Integer = Integer.MinValue
    Private _height As Integer = Integer.MinValue
    Private _width As Integer = Integer.MinValue
    Private _windowState As Integer = Integer.MinValue

    ''' <summary>
    ''' Settings queued by PutSetting, keyed by setting name; they reach the file only through
    ''' WriteSetting, which also runs on close.
    ''' </summary>
    Private _values As New Hashtable
    Public Sub New(ByVal form As Form, ByVal filePath As String, ByVal section As String)
        _form = form
        _filePath = filePath
        _section = section

        ' A manual start position is needed, or the form would ignore the loaded Top and Left when
        ' shown.
        _form.StartPosition = FormStartPosition.Manual

        Dim _strBuilder As New StringBuilder(BUFF_LEN)
        ' Top and Left default to "0", so a missing key puts the form at the screen origin. A
        ' non-numeric value leaves the current coordinate.
        GetPrivateProfileString(Me._section, "Top", "0", _strBuilder, BUFF_LEN, Me._filePath)
        If IsNumeric(_strBuilder.ToString()) Then _form.Top = Integer.Parse(_strBuilder.ToString())

        GetPrivateProfileString(Me._section, "Left", "0", _strBuilder, BUFF_LEN, Me._filePath)
        If IsNumeric(_strBuilder.ToString()) Then Me._form.Left = Integer.Parse(_strBuilder.ToString())

        ' Height and Width default to the current size, so a missing key changes nothing.
        GetPrivateProfileString(Me._section, "Height", Me._form.Height.ToString(), _strBuilder, BUFF_LEN, Me._filePath)
        If IsNumeric(_strBuilder.ToString()) Then Me._form.Height = Integer.Parse(_strBuilder.ToString())

        GetPrivateProfileString(Me._section, "Width", Me._form.Width.ToString(), _strBuilder, BUFF_LEN, Me._filePath)
        If IsNumeric(_strBuilder.ToString()) Then Me._form.Width = Integer.Parse(_strBuilder.ToString())

        ' The state is saved as its integer, e.g. 2 for Maximized. The default is the enum name,
        ' such as "Normal", which is not numeric, so a missing key leaves the state unchanged.
        GetPrivateProfileString(Me._section, "WindowState", Me._form.WindowState.ToString(), _strBuilder, BUFF_LEN, Me._filePath)
        If IsNumeric(_strBuilder.ToString()) Then Me._form.WindowState = Integer.Parse(_strBuilder.ToString())

        Me._top = Me._form.Top
        Me._left = Me._form.Left
        Me._height = Me._form.Height
        Me._width = Me._form.Width
        Me._windowState = Me._form.WindowState

        AddHandler Me._form.Resize, AddressOf Form_Resize
        AddHandler Me._form.Move, AddressOf Form_Move
        AddHandler Me._form.FormClosing, AddressOf Form_Closing
    End Sub

    ''' <summary>
    ''' The state is always captured, but size only in Normal. Maximizing and then closing saves the
    ''' last normal size together with state 2.
    ''' </summary>
    Private Sub Form_Resize(ByVal sender As Object, ByVal e As EventArgs)
        Me._windowState = Me._form.WindowState
        If Me._form.WindowState <> FormWindowState.Normal Then Return
        Me._height = Me._form.Height
        Me._width = Me._form.Width
    End Sub

    Private Sub Form_Move(ByVal sender As Object, ByVal e As EventArgs)
        If Me._form.WindowState <> FormWindowState.Normal Then Return
        ' Position is recorded only while the form lies wholly on the primary screen. For example,
        ' screen height 1080 with Height 600 and Top 500 gives 1100, so Top keeps its last
        ' accepted value. Positions outside the primary screen's bounds are not recorded.
        If (0 <= Me._form.Top) And (Me._form.Top + Me._form.Height <= Screen.PrimaryScreen.Bounds.Height) Then
            Me._top = Me._form.Top
        End If
        If (0 <= Me._form.Left) And (Me._form.Left + Me._form.Width <= Screen.PrimaryScreen.Bounds.Width) Then
            Me._left = Me._form.Left
        End If
    End Sub

    ''' <summary>
    ''' The integer fields are turned into strings implicitly for the write; buffered settings
    ''' follow the window values.
    ''' </summary>
    Private Sub Form_Closing(ByVal sender As Object, ByVal e As EventArgs)
        WritePrivateProfileString(Me._section, "Top", Me._top, Me._filePath)
        WritePrivateProfileString(Me._section, "Left", Me._left, Me._filePath)
        WritePrivateProfileString(Me._section, "Height", Me._height, Me._filePath)
        WritePrivateProfileString(Me._section, "Width", Me._width, Me._filePath)
        WritePrivateProfileString(Me._section, "WindowState", Me._windowState, Me._filePath)

        WriteSetting()
    End Sub

    ''' <summary>
    ''' Restores the last recorded normal bounds but not the window state.
    ''' </summary>
    Public Sub SetPosition()
        Me._form.Top = Me._top
        Me._form.Left = Me._left
        Me._form.Height = Me._height
        Me._form.Width = Me._width
    End Sub

#Region "Simple Config"
#Region "Import Win32API"
    ' ReSharper disable InconsistentNaming
    <DllImport("KERNEL32.DLL", EntryPoint:="WritePrivateProfileStringA", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
    Private Shared Function _WritePrivateProfileString( _
    <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpAppName As String, _
    <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpKeyName As String, _
    <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpString As String, _
    <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpFileName As String _
    ) As Integer
    End Function
    Private Shared Function WritePrivateProfileString( _
    ByVal lpAppName As String, _
    ByVal lpKeyName As String, _
    ByVal lpString As String, _
    ByVal lpFileName As String _
    ) As Integer
        Return _WritePrivateProfileString(lpAppName, lpKeyName, lpString, CType(lpFileName.Clone(), String))
    End Function

    <DllImport("KERNEL32.DLL", EntryPoint:="GetPrivateProfileStringA", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
    Private Shared Function _GetPrivateProfileString( _
    <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpAppName As String, _
    <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpKeyName As String, _
    <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpDefault As String, _
    ByVal lpReturnedString As StringBuilder, _
    ByVal nSize As Integer, _
    <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpFileName As String _
    ) As Integer
    End Function

    Private Shared Function GetPrivateProfileString( _
        ByVal lpAppName As String, _
        ByVal lpKeyName As String, _
        ByVal lpDefault As String, _
        ByRef lpReturnedString As StringBuilder, _
        ByVal nSize As Integer, _
        ByVal lpFileName As String _
     ) As Integer
        Return _GetPrivateProfileString(lpAppName, lpKeyName, lpDefault, lpReturnedString, _
                                        nSize, CType(lpFileName.Clone(), String))
    End Function
    ' ReSharper restore InconsistentNaming
#End Region

    ''' <summary>
    ''' Reads the file on every call and does not see values only queued by PutSetting. It returns
    ''' defaultValue when the key is absent, and the 256-character buffer cuts longer values to 255
    ''' characters.
    ''' </summary>
    Public Function GetSetting(ByVal key As String, Optional ByVal defaultValue As String = "") As String
        Dim iniValue As String = String.Empty
        Dim strBuilder As New System.Text.StringBuilder(BUFF_LEN)

        GetPrivateProfileString(Me._section, key, defaultValue, strBuilder, BUFF_LEN, Me._filePath)

        iniValue = strBuilder.ToString()
        Return iniValue
    End Function

    ''' <summary>
    ''' Only buffers the value and returns True; nothing is written until WriteSetting runs or the
    ''' form closes.
    ''' </summary>
    Public Function PutSetting(ByVal key As String, ByVal value As String) As Boolean
        If _values(key) Is Nothing Then
            _values.Add(key, value)
        Else
            _values(key) = value
        End If

        Return True
    End Function

    ''' <summary>
    ''' Writes every buffered key and returns True. The buffer is not cleared, so each call rewrites
    ''' all of them.
    ''' </summary>
    Public Function WriteSetting() As Boolean
        Dim key As String
        Dim value As String

        For Each key In Me._values.Keys()
            value = Me._values.Item(key)
            WritePrivateProfileString(Me._section, key, value, Me._filePath)
        Next

        Return True
    End Function

#End Region

End Class
