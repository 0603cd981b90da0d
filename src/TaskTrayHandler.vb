' Owns the tray icon and its context menu, which holds a separator, a settings item and an exit
' item, with one submenu per log thread inserted above them. Each thread submenu is tagged with
' its thread number and has an Open item wired to the caller's handler and a Dispose item that
' stays disabled until LogThreadMenuItem_ProcessStopped enables it. Clicking Dispose finds the
' LogHandleThread with the same number in GlobalVar.LogHandleContainers, disposes it, removes it
' and removes the submenu. Exit only raises ExitMenuItem_Clicked for the owner to act on.
Option Explicit On 


Partial Friend Class TaskTrayHandler
    Private WithEvents _Icon As NotifyIcon
    Private WithEvents _MainContextMenu As ContextMenu
    Private WithEvents _SettingMenuItem As MenuItem
    Private WithEvents _ExitMenuItem As MenuItem
    Friend Event ExitMenuItem_Clicked(ByVal sender As Object, ByVal e As EventArgs)

    Public Sub New()
        Me._Icon = New NotifyIcon
        Me._Icon.Icon = My.Resources.DOL_見張り
        Me._Icon.Text = "DOLログ見張り台 5.0.0.0"
        Me._Icon.Visible = True

        Me._MainContextMenu = New ContextMenu
        Me._Icon.ContextMenu = Me._MainContextMenu

        ' The separator goes in first, so thread submenus inserted at index 0 always sit above it.
        Me._MainContextMenu.MenuItems.Add("-")

        Me._SettingMenuItem = New MenuItem("設定(&O)")
        Me._MainContextMenu.MenuItems.Add(Me._SettingMenuItem)

        Me._ExitMenuItem = New MenuItem("終了(&X)")
        Me._MainContextMenu.MenuItems.Add(Me._ExitMenuItem)

        AddHandler Me._SettingMenuItem.Click, AddressOf _SettingMenuItem_Click
    End Sub

#Region " Event Handler "

    Private Sub _ExitMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _ExitMenuItem.Click
        RaiseEvent ExitMenuItem_Clicked(sender, e)
    End Sub

#End Region

    Friend Sub Finalize()
        Me._Icon.Visible = False
    End Sub

    ''' <summary>
    ''' The caller's handler is attached to the Open item; Dispose is wired here to
    ''' LogThreadDisposeMenuItem_Clicked.
    ''' </summary>
    Friend Sub LogThreadMenuItem_Add(ByVal threadNo As Integer, ByVal caption As String, ByRef openMenuEvent As EventHandler)
        Dim newMenuItem As New MenuItem(caption)
        newMenuItem.Tag = threadNo


        Dim openMenuItem As New MenuItem("開く", openMenuEvent)
        openMenuItem.Tag = "Open"
        newMenuItem.MenuItems.Add(openMenuItem)

        Dim disposeMenuItem As New MenuItem("破棄")
        disposeMenuItem.Enabled = False
        disposeMenuItem.Tag = "Dispose"
        AddHandler disposeMenuItem.Click, AddressOf LogThreadDisposeMenuItem_Clicked
        newMenuItem.MenuItems.Add(disposeMenuItem)

        ' Inserting at index 0 puts the newest thread first: after threads 1 and 2 are added, 2
        ' appears above 1.
        Me._MainContextMenu.MenuItems.Add(0, newMenuItem)
    End Sub

    Friend Sub LogThreadMenuItem_ProcessStopped(ByVal threadNo As Integer)
        Dim threadItem As MenuItem

        ' Separator, settings and exit have no Tag and are skipped; thread submenus carry the
        ' integer thread number set in LogThreadMenuItem_Add.
        For Each threadItem In Me._MainContextMenu.MenuItems
            If threadItem.Tag Is Nothing Then
                '対象外のため何もしない
            ElseIf threadItem.Tag = threadNo Then

                Dim item As MenuItem
                For Each item In threadItem.MenuItems
                    ' Child items carry the string tags "Open" and "Dispose", compared
                    ' case-insensitively.
                    Select Case item.Tag.ToString().ToLower()
                        Case "Open".ToLower()
                            '初期状態
                        Case "Dispose".ToLower()
                            item.Enabled = True
                    End Select
                Next
            End If
        Next
    End Sub


    Private Sub LogThreadDisposeMenuItem_Clicked(ByVal sender As Object, ByVal e As EventArgs)
        Dim disposeMenuItem As MenuItem = DirectCast(sender, MenuItem)
        Dim threadItem As MenuItem = DirectCast(disposeMenuItem.Parent, MenuItem)

        ' The integer tag becomes a string and then a Double, so a tag of 3 matches a
        ' LogHandleThread whose ThreadNo is 3.
        Dim threadNo As String = CStr(threadItem.Tag)

        Dim key As String = Nothing
        For Each _key As String In GlobalVar.LogHandleContainers.Keys
            Dim logHandleThread As DOL.LogHandleThread = GlobalVar.LogHandleContainers(_key)
            If CDbl(threadNo) = logHandleThread.ThreadNo Then
                key = _key
                Exit For
            End If
        Next

        ' If no container matches, nothing is disposed, but the submenu is still removed from the
        ' menu.
        If Not key Is Nothing Then
            Dim formThread As DOL.LogHandleThread = GlobalVar.LogHandleContainers(key)
            formThread.Dispose()
            formThread = Nothing
            GlobalVar.LogHandleContainers.Remove(key)
        End If

        Me._MainContextMenu.MenuItems.Remove(threadItem)
        threadItem.Dispose()
    End Sub
End Class
