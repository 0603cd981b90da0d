' Keeps a form's position, size and window state, plus named settings, in one section of an INI
' file through the Win32 ANSI profile functions. The constructor reads any stored geometry into
' the form, caches the result and then hooks Resize, Move and FormClosing. The Resize and Move
' handlers refresh the cache and write it at once, and closing writes every cached value and every
' pending setting. PutSetting only fills an in-memory table that WriteSetting or closing flushes.
' GetSetting always reads the file, so a value put without saving is not seen until it has been
' written.
Namespace L3
    ''' <summary>
    ''' DebuggerStepThrough makes the debugger step over this class's code instead of stopping
    ''' inside it.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Friend Class FormInfoKeeper
        '*****************************************************************************'

#Region "INISAVE/LOAD関数群（ロック推奨）"
        ''' <summary>
        ''' The Ansi declaration converts every string to the system code page before the call, so
        ''' characters outside that code page do not survive a write.
        ''' </summary>
        Private Declare Ansi Function _WritePrivateProfileString Lib "KERNEL32.DLL" Alias "WritePrivateProfileStringA" _
                                                         (ByVal lpAppName As String, _
                                                          ByVal lpKeyName As String, _
                                                          ByVal lpString As String, _
                                                          ByVal lpFileName As String) As Integer
        ''' <summary>
        ''' Callers also pass Integer values here, and implicit conversion writes them as decimal
        ''' text, for example 480 as "480". The API's result is returned, but no caller in this
        ''' class looks at it.
        ''' </summary>
        Private Shared Function WritePrivateProfileString(ByVal lpAppName As String, _
                                                         ByVal lpKeyName As String, _
                                                         ByVal lpString As String, _
                                                         ByVal lpFileName As String) As Integer
            Return _WritePrivateProfileString(lpAppName:=lpAppName, _
                                              lpKeyName:=lpKeyName, _
                                              lpString:=lpString, _
                                              lpFileName:=CStr(lpFileName.Clone))
        End Function
        '****************************************************************************'
        Private Const BUFF_LEN As Integer = 256
        Private Declare Ansi Function _GetPrivateProfileString Lib "KERNEL32.DLL" Alias "GetPrivateProfileStringA" _
                                                 (ByVal lpAppName As String, _
                                                  ByVal lpKeyName As String, _
                                                  ByVal lpDefault As String, _
                                                  ByVal lpReturnedString As Text.StringBuilder, _
                                                  ByVal nSize As Integer, _
                                                  ByVal lpFileName As String) As Integer
        ''' <summary>
        ''' The API fills lpReturnedString with the stored value, or with lpDefault when the key or
        ''' section is missing, and returns the number of characters copied.
        ''' </summary>
        Private Shared Function GetPrivateProfileString(ByVal lpAppName As String, _
                                                        ByVal lpKeyName As String, _
                                                        ByVal lpDefault As String, _
                                                        ByRef lpReturnedString As Text.StringBuilder, _
                                                        ByVal nSize As Integer, _
                                                        ByVal lpFileName As String) As Integer
            Return _GetPrivateProfileString(lpAppName:=lpAppName, _
                                            lpKeyName:=lpKeyName, _
                                            lpDefault:=lpDefault, _
                                            lpReturnedString:=lpReturnedString, _
                                            nSize:=nSize, _
                                            lpFileName:=CStr(lpFileName.Clone))

        End Function
#End Region
        '****************************************************************************'
        Private _form As Form = Nothing
        ''' <summary>
        ''' Every read and write in this class goes to this one file and section.
        ''' </summary>
        Private _filePath As String = String.Empty
        Private _section As String = String.Empty
        ''' <summary>
        ''' These MinValue values are placeholders only. The constructor replaces them with the
        ''' form's actual geometry before any handler can run.
        ''' </summary>
        Private _top As Integer = Integer.MinValue
        Private _left As Integer = Integer.MinValue
        Private _height As Integer = Integer.MinValue
        Private _width As Integer = Integer.MinValue
        ''' <summary>
        ''' Held as the integer of FormWindowState (Normal 0, Minimized 1, Maximized 2), which is
        ''' also the form in which it is written.
        ''' </summary>
        Private _windowState As Integer = Integer.MinValue
        ''' <summary>
        ''' Settings waiting to be written, keyed by name with string values. Entries stay here
        ''' after a write, so closing writes them again.
        ''' </summary>
        Private _values As New Hashtable
        ''' <summary>
        ''' When either flag is False, the matching handler returns at once, so neither the cache
        ''' nor the file follows those changes, and closing writes the last cached values.
        ''' </summary>
        Friend IsAutoSaveLocation As Boolean = True
        Friend isAutoSaveSize As Boolean = True

        '****************************************************************************'
        Sub New(ByVal form As Form, _
                ByVal filePath As String, _
                ByVal section As String)
            _form = form
            _filePath = filePath
            _section = section

            ' With Manual, the form keeps the Top and Left set below instead of placing itself by
            ' its start position.
            _form.StartPosition = FormStartPosition.Manual
            Dim buff As New Text.StringBuilder(BUFF_LEN)
            ' A missing Top or Left reads as "0", so the form of a new file opens at the screen's
            ' top-left corner.
            GetPrivateProfileString(_section, "Top", "0", buff, BUFF_LEN, _filePath)
            If IsNumeric(buff.ToString) Then _form.Top = Integer.Parse(buff.ToString)
            GetPrivateProfileString(_section, "Left", "0", buff, BUFF_LEN, _filePath)
            If IsNumeric(buff.ToString) Then _form.Left = Integer.Parse(buff.ToString)
            ' For Height, Width and WindowState, the default is the form's current value, so a
            ' missing key leaves that value unchanged.
            GetPrivateProfileString(_section, "Height", _form.Height.ToString, buff, BUFF_LEN, _filePath)
            If IsNumeric(buff.ToString) Then _form.Height = Integer.Parse(buff.ToString)
            GetPrivateProfileString(_section, "Width", _form.Width.ToString, buff, BUFF_LEN, _filePath)
            If IsNumeric(buff.ToString) Then _form.Width = Integer.Parse(buff.ToString)
            ' The default here is the enum name, for example "Normal", which is not numeric, so a
            ' missing key changes nothing. A stored "2" sets Maximized.
            GetPrivateProfileString(_section, "WindowState", _form.WindowState.ToString, buff, BUFF_LEN, _filePath)
            If IsNumeric(buff.ToString) Then _form.WindowState = Integer.Parse(buff.ToString)

            ' The cache is taken after the stored values are applied, so it holds whatever the
            ' form actually accepted.
            _top = _form.Top
            _left = _form.Left
            _height = _form.Height
            _width = _form.Width
            _windowState = _form.WindowState
            ' The handlers are attached only now, so the assignments above, which raise Move and
            ' Resize, do not write back to the file.
            AddHandler _form.Resize, AddressOf Form_Resize
            AddHandler _form.Move, AddressOf Form_Move
            AddHandler _form.FormClosing, AddressOf Form_Closing
        End Sub

        Private Sub Form_Resize(ByVal sender As Object, ByVal e As EventArgs)
            If Not isAutoSaveSize Then Return
            ' The window state is recorded even when minimized or maximized, so closing keeps the
            ' last state.
            _windowState = _form.WindowState
            ' Size is kept only in the Normal state, so the stored size is the restored one and
            ' not that of a maximized window.
            If Not (_form.WindowState = FormWindowState.Normal) Then Return
            _height = _form.Height
            _width = _form.Width
            WritePrivateProfileString(_section, "Height", _height, _filePath)
            WritePrivateProfileString(_section, "Width", _width, _filePath)
        End Sub

        Private Sub Form_Move(ByVal sender As Object, ByVal e As EventArgs)
            If Not IsAutoSaveLocation Then Return
            _windowState = _form.WindowState
            If Not (_form.WindowState = FormWindowState.Normal) Then Exit Sub
            ' A coordinate is cached only if the whole form lies within the primary screen. With a
            ' screen height of 1080, Top 700 and Height 400 give 1100, so the old _top stays.
            If (0 <= _form.Top And _form.Top + _form.Height <= Screen.PrimaryScreen.Bounds.Height) Then _top = _form.Top
            If (0 <= _form.Left And _form.Left + _form.Width <= Screen.PrimaryScreen.Bounds.Width) Then _left = _form.Left
            ' Both values are written on each move, even when the bounds check left them
            ' unchanged.
            WritePrivateProfileString(_section, "Top", _top, _filePath)
            WritePrivateProfileString(_section, "Left", _left, _filePath)
        End Sub

        Private Sub Form_Closing(ByVal sender As Object, ByVal e As EventArgs)
            ' Each cached geometry value is written, and then every pending setting.
            WritePrivateProfileString(_section, "Top", _top, _filePath)
            WritePrivateProfileString(_section, "Left", _left, _filePath)
            WritePrivateProfileString(_section, "Height", _height, _filePath)
            WritePrivateProfileString(_section, "Width", _width, _filePath)
            WritePrivateProfileString(_section, "WindowState", _windowState, _filePath)
            WriteSetting()
        End Sub
        '****************************************************************************'
        Public Sub SetPosition()
            ' This puts back the cached bounds but not the window state. The assignments raise
            ' Move and Resize, whose handlers write the values again.
            _form.Top = _top
            _form.Left = _left
            _form.Height = _height
            _form.Width = _width
        End Sub

        Public Function GetSetting(ByVal key As String, _
                                   Optional ByVal defaultValue As String = "") _
                                   As String
            Dim ret As String = String.Empty
            Dim buff As New Text.StringBuilder(BUFF_LEN)
            ' The value is read from the file, not from _values. A missing key yields
            ' defaultValue, which is "" unless one is given.
            GetPrivateProfileString(_section, key, defaultValue, buff, BUFF_LEN, _filePath)
            ret = buff.ToString
            Return ret
        End Function
        Public Sub GetSetting(ByVal key As String, _
                              ByRef value As Integer, _
                              Optional ByVal defaultValue As Integer = 0)
            Dim buf As String = GetSetting(key)
            ' A missing key reads as "", which TryParse rejects, so value gets defaultValue.
            If Not Integer.TryParse(buf, value) Then value = defaultValue
        End Sub

        Public Sub GetSetting(ByVal key As String, _
                              ByRef value As Color, _
                              ByVal defaultValue As Color)
            ' The default is passed in the same "R,G,B" text that PutSetting writes.
            Dim def As String = String.Format("{0},{1},{2}", _
                                              defaultValue.R, _
                                              defaultValue.G, _
                                              defaultValue.B)
            Dim buf As String = GetSetting(key, def)
            Dim ret As Color = Color.Empty
            Dim col() As String
            Try
                ' Any error falls to the Catch and leaves ret Empty, whether fewer than three
                ' parts, text that is not a number, or a part outside 0 to 255. The default is
                ' then used. "255,128,0" gives an opaque color, because alpha is never stored.
                col = buf.Split(","c)
                ret = Color.FromArgb(CInt(col(0)), _
                                     CInt(col(1)), _
                                     CInt(col(2)))
            Catch ex As Exception
            End Try
            If ret = Color.Empty Then ret = defaultValue
            value = ret
        End Sub

        Public Sub GetSetting(ByVal key As String, _
                              ByRef value As Boolean, _
                              Optional ByVal defaultValue As Boolean = False)
            Dim buf As String = GetSetting(key)
            ' Only the exact text "1" or "0" counts. "True", "true" or an empty value give
            ' defaultValue.
            Select Case buf
                Case "1" : value = True
                Case "0" : value = False
                Case Else : value = defaultValue
            End Select
        End Sub
        Public Sub GetSetting(ByVal key As String, _
                              ByRef ctrl As CheckBox, _
                              Optional ByVal defaultValue As Boolean = False)
            ' Passing a property ByRef makes VB copy Checked in and write the result back into
            ' Checked after the call.
            GetSetting(key, ctrl.Checked, defaultValue)
        End Sub
        Public Sub GetSetting(ByVal key As String, _
                              ByRef ctrl As RadioButton, _
                              Optional ByVal defaultValue As Boolean = False)
            GetSetting(key, ctrl.Checked, defaultValue)
        End Sub

        Public Function PutSetting(ByVal key As String, _
                                   ByVal value As String, _
                                   Optional ByVal save As Boolean = False) _
                                   As Boolean
            ' The Hashtable indexer returns Nothing for a missing key, so that case tells a new
            ' key from an existing one to replace.
            If _values(key) Is Nothing Then
                _values.Add(key, value)
            Else
                _values(key) = value
            End If
            ' With save True, only this key is written now. The others wait for WriteSetting or
            ' closing.
            If save Then WriteSetting(key)
            Return True
        End Function
        Public Function PutSetting(ByVal key As String, _
                                   ByVal value As Integer, _
                                   Optional ByVal save As Boolean = False) _
                                   As Boolean
            Return PutSetting(key, value.ToString, save)
        End Function
        Public Function PutSetting(ByVal key As String, _
                                   ByVal value As Color, _
                                   Optional ByVal save As Boolean = False) _
                                   As Boolean
            ' Written as "R,G,B" without alpha, the format that the Color GetSetting parses.
            Dim col As String = String.Format("{0},{1},{2}", _
                                              value.R, _
                                              value.G, _
                                              value.B)
            Return PutSetting(key, col, save)
        End Function
        Public Function PutSetting(ByVal key As String, _
                                   ByVal value As Boolean, _
                                   Optional ByVal save As Boolean = False) _
                                   As Boolean
            Dim str As String
            ' Stored as "1" or "0", the only texts that the Boolean GetSetting accepts.
            If value Then str = "1" Else str = "0"
            Return PutSetting(key, str, save)
        End Function
        Public Function PutSetting(ByVal key As String, _
                                   ByRef ctrl As CheckBox, _
                                   Optional ByVal save As Boolean = False) _
                                   As Boolean
            Return PutSetting(key, ctrl.Checked, save)
        End Function
        Public Function PutSetting(ByVal key As String, _
                                   ByRef ctrl As RadioButton, _
                                   Optional ByVal save As Boolean = False) _
                                   As Boolean
            Return PutSetting(key, ctrl.Checked, save)
        End Function

        Public Function WriteSetting() As Boolean
            ' Keys come out in the Hashtable's own order. Writing does not remove them, and the
            ' result is always True.
            For Each key As String In _values.Keys
                Dim value As String = _values(key)
                WritePrivateProfileString(_section, key, value, _filePath)
            Next
            Return True
        End Function
        Public Function WriteSetting(ByVal key As String) As Boolean
            ' For a key never put, the value is Nothing, which the API receives as a null string.
            ' Win32 then deletes that key from the section.
            Dim value As String = _values(key)
            WritePrivateProfileString(_section, key, value, _filePath)
            Return True
        End Function
        '****************************************************************************'

    End Class
End Namespace
