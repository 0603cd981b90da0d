' Ties one game process to its own MainForm log window and to a menu entry with Open and Destroy
' items. The constructor creates and shows the form, gives it the process and starts it watching
' the log file. The default MenuItem property labels the menu entry and the form caption from a
' thread number and a file name before returning the entry. Form calls go through Invoke, so they
' run on the form's thread.
Imports System.IO

Namespace DOL
    Partial Public Class LogThreadContainer
        Private WithEvents _process As Process
        Private _mainForm As MainForm
        Private _threadNumber As Integer = -1
        Private _fileName As String = String.Empty
        Private WithEvents _rootMenuItem As MenuItem
        Private WithEvents _openMenuItem As MenuItem
        Private WithEvents _destructMenuItem As MenuItem

        Public ReadOnly Property ProcessId() As Integer
            Get
                ' Reports 0 both when no process was given and when it has exited.
                If _process Is Nothing OrElse _process.HasExited = True Then
                    Return 0
                Else
                    Return _process.Id
                End If
            End Get
        End Property

        Public ReadOnly Default Property MenuItem(ByVal threadNumber As Integer, ByVal fileName As String) As MenuItem
            Get
                _threadNumber = threadNumber
                _fileName = fileName
                If Path.GetExtension(_fileName).ToLower = ".html" Then
                    ' The first 14 characters must be digits in the yyyyMMddHHmmss order. Format
                    ' inserts separators to give "yyyy/MM/dd HH:mm:ss", which Date.Parse reads and
                    ' the label shows as "MM/dd HH:mm".
                    Dim createDateTime As DateTime = Date.Parse(Format(Long.Parse(fileName.Substring(0, 14)), "0000/00/00 00:00:00"))
                    _rootMenuItem.Text = _threadNumber & "： " & createDateTime.ToString("MM/dd HH:mm")
                    _mainForm.Text = _threadNumber & "：" & fileName
                Else
                    ' Any file that is not .html gets a fixed label instead of a date.
                    _rootMenuItem.Text = _threadNumber & "： " & "DOLLLテスター"
                    _mainForm.Text = _threadNumber & "：" & fileName
                End If

                Return _rootMenuItem
            End Get
        End Property

        Public Sub New(ByVal logfilePath As String, ByRef process As Process)
            _process = process
            _mainForm = New MainForm()

            ' Reading Handle forces the window handle to be created, because Invoke on the next
            ' line needs one.
            Dim test As Integer = _mainForm.Handle
            _mainForm.Invoke(New MainForm.SetVisible_Delegate(AddressOf _mainForm.SetVisible), True)
            _mainForm.DOLProcess = process
            _mainForm.WatchStart(logfilePath)

            _rootMenuItem = New MenuItem
            _openMenuItem = New MenuItem("開く(&O)")
            _destructMenuItem = New MenuItem("破棄(&D)")
            ' The Destroy item starts disabled.
            _destructMenuItem.Enabled = False
            ' The fixed indices put Open first and Destroy second.
            _rootMenuItem.MenuItems.Add(0, _openMenuItem)
            _rootMenuItem.MenuItems.Add(1, _destructMenuItem)
        End Sub

        Private Sub _openMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _openMenuItem.Click
            _mainForm.Invoke(New MainForm.SetVisible_Delegate(AddressOf _mainForm.SetVisible), True)
        End Sub

        Private Sub _destructMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _destructMenuItem.Click
            Dispose()
        End Sub

        Public Sub IsWindowVisibled(ByVal isVisibled As Boolean)
            _mainForm.Invoke(New MainForm.SetVisible_Delegate(AddressOf _mainForm.SetVisible), isVisibled)
        End Sub
    End Class
End Namespace
