' A WinForms user control for editing two lists of log filters, one of targets and one of
' exceptions, each on its own tab. A single editor panel serves whichever tab is selected: the
' selected tab picks the list and filter type, MakeLogFilter builds a LogFilter from the editor
' fields, and the list's selection handlers enable or disable the buttons and either clear the
' editor or fill it from the selected filter. Initialize must run first, because it sets the sound
' folder and fills the colour and sound combo boxes. DisplayMode decides whether the target tab
' also offers a call sound per filter.
Imports System
Imports System.Collections
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms

Imports JALMERIX.Common
Imports JALMERIX.DOL

Public Class ConfigFilterContol

    ''' <summary>
    ''' The "Sound" folder beside the executable, ending in a backslash. It is only set by
    ''' Initialize, and the sound list, the file picker and the test button all build paths from it.
    ''' </summary>
    Dim _soundDir As String
    ''' <summary>
    ''' Values double as item positions in LogTypeComboBox, so the combo's items must stay in this
    ''' order: All, Chat, Recv, Send, Log.
    ''' </summary>
    Private Enum EnumLogType
        All = 0
        Chat
        Recv
        Send
        Log
    End Enum

    '=====================================================================
    '================ 初期化 ======================================
    '=====================================================================
    Public Sub Initialize(ByVal colorHash As Hashtable)
        ' Names come from the keys of the passed table, sorted alphabetically, while each item's
        ' colour is looked up by that name in Main.ColorHash.
        ColorComboBox.Items.Clear()

        Dim nameArray As New ArrayList

        For Each key As String In colorHash.Keys
            nameArray.Add(key)
        Next

        nameArray.Sort()

        For Each name As String In nameArray
            ColorComboBox.AddItem(name, Color.Black, Main.ColorHash.Item(name))
        Next

        ' _soundDir is assigned before LoadSoundComboBoxItems, because that method scans this
        ' folder for sound files.
        Me._soundDir = Path.GetDirectoryName(Application.ExecutablePath) & "\Sound\"
        Me.LoadSoundComboBoxItems()

        Call ClearLogFilter(Nothing)

        ' Nothing is selected yet, so only Append and the editor are usable, matching the
        ' zero-selection state set by the list handlers.
        Me.ValidButton.Enabled = False
        Me.InvalidButton.Enabled = False
        Me.ModifyButton.Enabled = False
        Me.AppendButton.Enabled = True
        Me.DeleteButton.Enabled = False
        Me.EditPanel.Enabled = True

    End Sub

    ''' <summary>
    ''' Resets every editor field to its default: no colour, empty talker and message, all log
    ''' types, partial match without wildcard, and the "Beep" sound.
    ''' </summary>
    Private Sub ClearLogFilter(ByVal sender As JALMERIX.CustomControl.FilterListView)
        Me.ColorComboBox.Text = ""
        Me.TalkerTextBox.Text = ""
        Me.MessageTextBox.Text = ""
        Me.LogTypeComboBox.SelectedIndex = EnumLogType.All

        Me.MatchPartRadioButton.Checked = True
        Me.WildCardCheckBox.Checked = False

        Me.SoundComboBox.Text = CON_CALL_SOUND_DEFAULT

    End Sub

    Public Enum eEditMode
        AddTarget
        AddExcept
    End Enum

    ''' <summary>
    ''' Prepares the editor to add a filter built from a log line: it switches to the requested tab,
    ''' clears that list's selection, resets the editor and buttons, then copies the line's colour,
    ''' talker, message and type into the fields. The match options keep the defaults that
    ''' ClearLogFilter set.
    ''' </summary>
    Public Sub EditFilterPreSet(ByVal filterInfo As logAnalyzer.LogInfo, ByVal editMode As eEditMode)

        Select Case editMode
            Case eEditMode.AddTarget
                Me.TabControl1.SelectedTab = Me.FilterTargetTabPage
                Me.FilterTargetListView.SelectAll(False)
                Me.ClearLogFilter(Me.FilterTargetListView)
                ' Called directly so the button states are reset even if SelectAll(False) raised
                ' no selection event.
                Call FilterTargetListView_SelectedIndexChanged(Me.FilterTargetListView, Nothing)

            Case eEditMode.AddExcept
                Me.TabControl1.SelectedTab = Me.FilterExceptTabPage
                Me.FilterExceptListView.SelectAll(False)
                Me.ClearLogFilter(Me.FilterExceptListView)
                Call FilterExceptListView_SelectedIndexChanged(Me.FilterExceptListView, Nothing)

        End Select

        ' A colour that Colors.IsRGB rejects leaves the combo empty, which the TextChanged handler
        ' shows as "------".
        If Colors.IsRGB(filterInfo.RGB) Then
            Me.ColorComboBox.Text = filterInfo.RGB
        Else
            Me.ColorComboBox.Text = ""
        End If

        Me.TalkerTextBox.Text = filterInfo.Talker
        Me.MessageTextBox.Text = filterInfo.Message

        ' Maps the log line's type to a combo position, for example eLogType.Send to position 3. A
        ' type not listed here keeps position 0 (All) from the earlier reset.
        Select Case filterInfo.Type
            Case logAnalyzer.eLogType.None
                Me.LogTypeComboBox.SelectedIndex = EnumLogType.All

            Case logAnalyzer.eLogType.Chat
                Me.LogTypeComboBox.SelectedIndex = EnumLogType.Chat

            Case logAnalyzer.eLogType.Recv
                Me.LogTypeComboBox.SelectedIndex = EnumLogType.Recv

            Case logAnalyzer.eLogType.Send
                Me.LogTypeComboBox.SelectedIndex = EnumLogType.Send

            Case logAnalyzer.eLogType.Log
                Me.LogTypeComboBox.SelectedIndex = EnumLogType.Log

        End Select

    End Sub

    ''' <summary>
    ''' These are display strings, and they are compared by text. A filter with no sound stores an
    ''' empty CallSound, not this label.
    ''' </summary>
    Private Const CON_CALL_SOUND_NONE = "（なし）"
    Private Const CON_CALL_SOUND_DEFAULT = "Beep"
    Private Const CON_CALL_SOUND_SEPARATOR = "----------------"
    ''' <summary>
    ''' Rebuilds the sound list in this order: the none label, a separator, the five system sound
    ''' names, then, if the folder holds any file, a second separator and the names of its wav, mp3
    ''' and mid files. The selection then goes back to "Beep".
    ''' </summary>
    Private Sub LoadSoundComboBoxItems()
        Me.SoundComboBox.Items.Clear()

        Me.SoundComboBox.Items.Add(CON_CALL_SOUND_NONE)
        Me.SoundComboBox.Items.Add(CON_CALL_SOUND_SEPARATOR)
        Me.SoundComboBox.Items.Add("Asterisk")
        Me.SoundComboBox.Items.Add(CON_CALL_SOUND_DEFAULT)
        Me.SoundComboBox.Items.Add("Exclamation")
        Me.SoundComboBox.Items.Add("Hand")
        Me.SoundComboBox.Items.Add("Question")

        If Directory.Exists(Me._soundDir) Then
            ' Only the top folder is searched, since playback looks for the bare name there.
            Dim files As String() = Directory.GetFiles(Me._soundDir, "*.*",  _
                SearchOption.TopDirectoryOnly)

            If files.Length > 0 Then
                Me.SoundComboBox.Items.Add(CON_CALL_SOUND_SEPARATOR)
                For i As Integer = 0 To files.Length - 1
                    ' The extension is compared without its dot and in lower case, so "Alarm.WAV"
                    ' becomes "wav" and is listed, while "notes.txt" is skipped. The second
                    ' separator is added whenever the folder has any file at all.
                    Select Case Path.GetExtension(files(i)).Replace(".", "").ToLower
                        Case "wav", "mp3", "mid"
                            Dim fileName As String = Path.GetFileName(files(i))
                            Me.SoundComboBox.Items.Add(fileName)

                    End Select
                Next
            End If
        End If


        Me.SoundComboBox.Text = CON_CALL_SOUND_DEFAULT
    End Sub

#Region "定数列挙"
    Public Enum eDisplayMode
        LogFilter
        LogCall
    End Enum

    ''' <summary>
    ''' Starts in LogFilter mode, where the target list has no sound column.
    ''' </summary>
    Private _DisplayMode As eDisplayMode = eDisplayMode.LogFilter

#End Region

    ''' <summary>
    ''' Returns the LogFilter objects held in the item tags themselves, so later changes to them
    ''' through the Valid or Invalid buttons also show in the returned objects.
    ''' </summary>
    Public Function GetFilterList() As ArrayList
        Dim list As New ArrayList
        For Each item As ListViewItem In Me.FilterTargetListView.Items
            list.Add(DirectCast(item.Tag, DOL.LogFilter))
        Next

        Return list
    End Function

    ''' <summary>
    ''' Every element must be a LogFilter. Each one is added through its Clone result, not as the
    ''' object passed in.
    ''' </summary>
    Public Sub SetFilterList(ByVal filterList As ArrayList)
        Me.FilterTargetListView.Items.Clear()
        Dim filter As DOL.LogFilter

        For Each filter In filterList
            Me.FilterTargetListView.AddItem(filter.Clone)
        Next

    End Sub

    Public Function GetFilterExceptList() As ArrayList
        Dim list As New ArrayList

        For Each item As ListViewItem In Me.FilterExceptListView.Items
            list.Add(DirectCast(item.Tag, DOL.LogFilter))
        Next

        Return list

    End Function

    ''' <summary>
    ''' Works like SetFilterList, but for the exception list.
    ''' </summary>
    Public Sub SetFilterExceptList(ByVal FilterExceptList As ArrayList)
        Me.FilterExceptListView.Items.Clear()
        Dim filter As DOL.LogFilter

        For Each filter In FilterExceptList
            Me.FilterExceptListView.AddItem(filter.Clone)
        Next

    End Sub

    ''' <summary>
    ''' Setting the mode rebuilds the six columns of both lists. LogCall adds a seventh sound column
    ''' to the target list only. The tab handler is then rerun, so the sound panel and the button
    ''' states match the new mode.
    ''' </summary>
    Public Property DisplayMode() As eDisplayMode
        Get
            Return Me._DisplayMode
        End Get
        Set(ByVal value As eDisplayMode)
            Me._DisplayMode = value

            Me.FilterTargetListView.Columns.Clear()
            Me.FilterTargetListView.Columns.Add("", 24)
            Me.FilterTargetListView.Columns.Add("文字色", 56)
            Me.FilterTargetListView.Columns.Add("種類", 38)
            Me.FilterTargetListView.Columns.Add("発信者", 80)
            Me.FilterTargetListView.Columns.Add("メッセージ", 200)
            Me.FilterTargetListView.Columns.Add("比較", 38)

            Me.FilterExceptListView.Columns.Clear()
            Me.FilterExceptListView.Columns.Add("", 24)
            Me.FilterExceptListView.Columns.Add("文字色", 56)
            Me.FilterExceptListView.Columns.Add("種類", 38)
            Me.FilterExceptListView.Columns.Add("発信者", 80)
            Me.FilterExceptListView.Columns.Add("メッセージ", 200)
            Me.FilterExceptListView.Columns.Add("比較", 38)

            Select Case value
                Case eDisplayMode.LogFilter

                Case eDisplayMode.LogCall
                    Me.FilterTargetListView.Columns.Add("呼出音", 100)

            End Select

            Call TabControl1_SelectedIndexChanged(Nothing, Nothing)

        End Set
    End Property

    Public Property FilterTargetTabName() As String
        Get
            Return Me.FilterTargetTabPage.Text
        End Get
        Set(ByVal value As String)
            Me.FilterTargetTabPage.Text = value
        End Set
    End Property

    Public Property FilterExceptTabName() As String
        Get
            Return Me.FilterExceptTabPage.Text
        End Get
        Set(ByVal value As String)
            Me.FilterExceptTabPage.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Tab 0 maps to Target and tab 1 to Except. Any other tab index returns the enum's zero value.
    ''' </summary>
    Private ReadOnly Property SelectedFilterType() As DOL.LogFilter.EnumFilterType
        Get
            Dim type As DOL.LogFilter.EnumFilterType

            Select Case Me.TabControl1.SelectedIndex
                Case 0
                    type = DOL.LogFilter.EnumFilterType.Target
                Case 1
                    type = DOL.LogFilter.EnumFilterType.Except
            End Select

            Return type
        End Get
    End Property

    ''' <summary>
    ''' Returns the list on the current tab, or Nothing if the tab index is neither 0 nor 1. Every
    ''' editing button goes through this property.
    ''' </summary>
    Private ReadOnly Property SelectedListView() As JALMERIX.CustomControl.FilterListView
        Get
            Dim list As JALMERIX.CustomControl.FilterListView = Nothing

            Select Case Me.TabControl1.SelectedIndex
                Case 0
                    list = Me.FilterTargetListView

                Case 1
                    list = Me.FilterExceptListView

            End Select

            Return list
        End Get
    End Property

    ''' <summary>
    ''' ColorLabel holds the colour that is actually saved. MakeLogFilter reads the label, not the
    ''' combo text.
    ''' </summary>
    Private Sub ColorComboBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ColorComboBox.TextChanged
        Dim rgb As Color = Colors.RGBToColor(Me.ColorComboBox.Text.Trim())

        ' Comparing with Nothing tests for the default Color value, that is, text that
        ' Colors.RGBToColor could not turn into a colour. The placeholder "------" is then stored
        ' as an empty colour.
        If rgb = Nothing Then
            Me.ColorLabel.ForeColor = Color.White
            Me.ColorLabel.Text = "------"

        Else
            Me.ColorLabel.ForeColor = rgb
            Me.ColorLabel.Text = Me.ColorComboBox.Text.Trim
        End If

    End Sub

#Region "ログフィルタ 編集"
    Private Sub TalkerTextBox_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TalkerTextBox.DoubleClick
        Me.TalkerTextBox.SelectAll()
    End Sub

    Private Sub MessageTextBox_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles MessageTextBox.DoubleClick
        Me.MessageTextBox.SelectAll()
    End Sub

    ''' <summary>
    ''' PerformClick does nothing while AppendButton is disabled, so Enter can't add a filter whose
    ''' regex is invalid.
    ''' </summary>
    Private Sub MessageTextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MessageTextBox.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.AppendButton.PerformClick()

        End If
    End Sub

    ''' <summary>
    ''' The filter goes to the list on the current tab and is scrolled into view. Only the message
    ''' is cleared, so the other fields stay set for the next entry.
    ''' </summary>
    Private Sub AppendButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AppendButton.Click
        Dim filter As LogFilter = Me.MakeLogFilter()
        Dim index As Integer = Me.SelectedListView.AddItem(filter)

        Me.SelectedListView.TopItem = Me.SelectedListView.Items(index)
        Me.MessageTextBox.Clear()

    End Sub

    Private Sub ModifyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModifyButton.Click
        If Me.SelectedListView.SelectedIndices.Count = 0 Then Exit Sub

        ' With one row selected, the row is replaced by a filter built from the editor, keeping
        ' the old row's enabled flag. An edit never re-enables or disables a filter.
        If Me.SelectedListView.SelectedIndices.Count = 1 Then
            Me.SelectedListView.SuspendLayout()

            Dim index As Integer
            Dim filter As LogFilter = Me.MakeLogFilter

            index = Me.SelectedListView.SelectedIndices(0)
            Dim item As ListViewItem = Me.SelectedListView.Items(index)
            filter.IsValid = DirectCast(item.Tag, LogFilter).IsValid
            Me.SelectedListView.SetItem(index, filter)

            Me.SelectedListView.Items(index).Selected = True

            Call Me.SelectedListView.ResumeLayout()
        End If

        ' With several rows selected, only the call sound changes, and it changes on every
        ' selected filter in place. Choosing the none label stores an empty string.
        If Me.SelectedListView.SelectedIndices.Count >= 2 Then
            Dim callSound As String = ""

            If Me.SoundComboBox.Text <> CON_CALL_SOUND_NONE Then
                callSound = Me.SoundComboBox.Text
            End If

            Me.SelectedListView.SuspendLayout()

            For Each index As Integer In Me.SelectedListView.SelectedIndices
                Dim item As ListViewItem = Me.SelectedListView.Items(index)
                DirectCast(item.Tag, LogFilter).CallSound = callSound
                Me.SelectedListView.SetItem(index, DirectCast(item.Tag, LogFilter))
                Me.SelectedListView.Items(index).Selected = True
            Next

            Me.SelectedListView.ResumeLayout()
        End If

    End Sub

    ''' <summary>
    ''' Collects the editor fields into a new filter, which is always created enabled. The filter
    ''' type follows the current tab, and the colour comes from ColorLabel, not from the combo box.
    ''' </summary>
    Private Function MakeLogFilter() As LogFilter
        Dim rgb As String = Me.ColorLabel.Text
        Dim type As DOL.LogFilter.EnumFilterType = Me.SelectedFilterType
        Dim logType As LogFilter.EnumLogType
        Dim matchType As LogFilter.EnumMatchType
        Dim talker As String = Me.TalkerTextBox.Text.Trim()
        Dim message As String = Me.MessageTextBox.Text
        Dim matchWithWildcard As Boolean = False
        Dim callSound As String = String.Empty

        If rgb = "------" Then
            rgb = ""
        End If

        ' A combo index outside the enum, such as -1 when nothing is chosen, falls back to All.
        Select Case Me.LogTypeComboBox.SelectedIndex
            Case EnumLogType.All
                logType = LogFilter.EnumLogType.All
            Case EnumLogType.Chat
                logType = LogFilter.EnumLogType.Chat
            Case EnumLogType.Recv
                logType = LogFilter.EnumLogType.Recv
            Case EnumLogType.Send
                logType = LogFilter.EnumLogType.Send
            Case EnumLogType.Log
                logType = LogFilter.EnumLogType.Log
            Case Else
                logType = LogFilter.EnumLogType.All
        End Select

        ' Whichever radio button is checked decides the match type. If none is checked, matchType
        ' keeps its zero value.
        Select Case True
            Case Me.MatchPartRadioButton.Checked
                matchType = LogFilter.EnumMatchType.Part

            Case Me.MatchLeftRadioButton.Checked
                matchType = LogFilter.EnumMatchType.Left

            Case Me.MatchRegexRadioButton.Checked
                matchType = LogFilter.EnumMatchType.Regex

        End Select

        matchWithWildcard = Me.WildCardCheckBox.Checked

        ' Visible is false while any parent is hidden, so a sound is recorded only when
        ' SoundSelectPanel shows. That is the target tab in LogCall mode. The none label becomes
        ' an empty CallSound.
        If Me.SoundComboBox.Enabled And Me.SoundComboBox.Visible Then
            If Me.SoundComboBox.Text <> CON_CALL_SOUND_NONE Then
                callSound = Me.SoundComboBox.Text
            End If
        End If

        Return New LogFilter(type, True, rgb, logType, talker, message, matchType, matchWithWildcard, callSound)

    End Function

    Private Sub DeleteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        If Me.SelectedListView.SelectedIndices.Count = 0 Then Exit Sub

        ' The indices are copied first because removing items changes SelectedIndices during the
        ' loop. Removing in descending order keeps the remaining indices valid. For example, a
        ' selection of 1, 3 and 4 is removed as 4, then 3, then 1.
        Dim indexList As New ArrayList
        For Each n As Integer In Me.SelectedListView.SelectedIndices
            indexList.Add(n)
        Next

        indexList.Sort()
        indexList.Reverse()

        Me.SelectedListView.SuspendLayout()

        For Each n As Integer In indexList
            Me.SelectedListView.Items.RemoveAt(n)
        Next

        Me.SelectedListView.ResumeLayout()

    End Sub

    ''' <summary>
    ''' Turns off each selected filter in place. SetItem is called again so the row shows the new
    ''' flag, and the row is marked selected again after the update.
    ''' </summary>
    Private Sub InvalidButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles InvalidButton.Click
        If Me.SelectedListView.SelectedIndices.Count = 0 Then Exit Sub
        Me.SelectedListView.SuspendLayout()

        For Each i As Integer In Me.SelectedListView.SelectedIndices
            Dim item As ListViewItem = Me.SelectedListView.Items(i)

            DirectCast(item.Tag, LogFilter).IsValid = False
            Me.SelectedListView.SetItem(i, DirectCast(item.Tag, LogFilter))
            Me.SelectedListView.Items(i).Selected = True

        Next

        Me.SelectedListView.ResumeLayout()
        Me.SelectedListView.Refresh()

    End Sub

    ''' <summary>
    ''' Turns each selected filter back on in place, in the same way as InvalidButton_Click.
    ''' </summary>
    Private Sub ValidButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ValidButton.Click
        If Me.SelectedListView.SelectedIndices.Count = 0 Then Exit Sub

        Me.SelectedListView.SuspendLayout()

        For Each i As Integer In Me.SelectedListView.SelectedIndices
            Dim item As ListViewItem = Me.SelectedListView.Items(i)

            DirectCast(item.Tag, LogFilter).IsValid = True
            Me.SelectedListView.SetItem(i, DirectCast(item.Tag, LogFilter))
            Me.SelectedListView.Items(i).Selected = True

        Next

        Me.SelectedListView.ResumeLayout()
        Me.SelectedListView.Refresh()

    End Sub

    Private Sub SoundComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SoundComboBox.SelectedIndexChanged
        ' A separator is not a real choice, so picking one switches to the none label. This
        ' handler then runs again for that change.
        If Me.SoundComboBox.Text = CON_CALL_SOUND_SEPARATOR Then
            Me.SoundComboBox.Text = CON_CALL_SOUND_NONE
        End If

        If Me.SoundComboBox.Text <> CON_CALL_SOUND_NONE Then
            Me.SoundTestButton.Enabled = True
        Else
            Me.SoundTestButton.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Fills the editor from the first selected filter only.
    ''' </summary>
    Private Sub RestoreLogFilter(ByVal sender As JALMERIX.CustomControl.FilterListView)
        If sender.SelectedIndices.Count = 0 Then Exit Sub

        Dim item As LogFilter = DirectCast(sender.SelectedItems.Item(0).Tag, LogFilter)

        If Colors.IsRGB(item.LogRGB) Then
            Me.ColorComboBox.Text = item.LogRGB
        Else
            Me.ColorComboBox.Text = ""
        End If

        Me.TalkerTextBox.Text = item.LogTalker
        Me.MessageTextBox.Text = item.LogMessage

        Select Case item.LogType
            Case LogFilter.EnumLogType.All
                Me.LogTypeComboBox.SelectedIndex = EnumLogType.All
            Case LogFilter.EnumLogType.Chat
                Me.LogTypeComboBox.SelectedIndex = EnumLogType.Chat
            Case LogFilter.EnumLogType.Recv
                Me.LogTypeComboBox.SelectedIndex = EnumLogType.Recv
            Case LogFilter.EnumLogType.Send
                Me.LogTypeComboBox.SelectedIndex = EnumLogType.Send
            Case LogFilter.EnumLogType.Log
                Me.LogTypeComboBox.SelectedIndex = EnumLogType.Log
        End Select

        Select Case item.MatchType
            Case LogFilter.EnumMatchType.Part
                Me.MatchPartRadioButton.Checked = True
            Case LogFilter.EnumMatchType.Left
                Me.MatchLeftRadioButton.Checked = True
            Case LogFilter.EnumMatchType.Regex
                Me.MatchRegexRadioButton.Checked = True
        End Select

        Me.WildCardCheckBox.Checked = item.MatchWithWildcard

        ' A sound not in the current list, such as an empty CallSound or a file gone from the
        ' Sound folder, is shown as the none label.
        If Me.SoundComboBox.Items.Contains(item.CallSound) Then
            Me.SoundComboBox.Text = item.CallSound
        Else
            Me.SoundComboBox.Text = CON_CALL_SOUND_NONE
        End If

    End Sub

    ''' <summary>
    ''' Zero selected rows clears the editor for a new entry. One row loads that row into the
    ''' editor. Several rows lock the editor and allow only enabling, disabling and deleting the
    ''' whole group.
    ''' </summary>
    Private Sub FilterTargetListView_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FilterTargetListView.SelectedIndexChanged
        Dim listView As JALMERIX.CustomControl.FilterListView = DirectCast(sender, JALMERIX.CustomControl.FilterListView)

        Select Case listView.SelectedItems.Count
            Case 0
                Me.ValidButton.Enabled = False
                Me.InvalidButton.Enabled = False
                Me.ModifyButton.Enabled = False
                Me.AppendButton.Enabled = True
                Me.DeleteButton.Enabled = False
                Me.EditPanel.Enabled = True

                Call ClearLogFilter(listView)

            Case 1
                Me.ValidButton.Enabled = True
                Me.InvalidButton.Enabled = True
                Me.ModifyButton.Enabled = True
                Me.AppendButton.Enabled = True
                Me.DeleteButton.Enabled = True
                Me.EditPanel.Enabled = True

                Call RestoreLogFilter(listView)

            Case Else
                Me.ValidButton.Enabled = True
                Me.InvalidButton.Enabled = True

                Me.ModifyButton.Enabled = False
                Me.AppendButton.Enabled = False
                Me.DeleteButton.Enabled = True
                Me.EditPanel.Enabled = False
                Call ClearLogFilter(listView)

                ' With several rows selected and the sound panel shown, Modify stays usable.
                ' Starting from the none label, it sets one sound on all selected filters.
                If Me.SoundComboBox.Enabled And Me.SoundComboBox.Visible Then
                    Me.SoundComboBox.Text = CON_CALL_SOUND_NONE
                    Me.ModifyButton.Enabled = True
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Same states as the target list, without the group sound change, since the exception tab
    ''' never shows the sound panel.
    ''' </summary>
    Private Sub FilterExceptListView_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FilterExceptListView.SelectedIndexChanged
        Dim listView As JALMERIX.CustomControl.FilterListView = DirectCast(sender, JALMERIX.CustomControl.FilterListView)

        Select Case listView.SelectedItems.Count
            Case 0
                Me.ValidButton.Enabled = False
                Me.InvalidButton.Enabled = False
                Me.ModifyButton.Enabled = False
                Me.AppendButton.Enabled = True
                Me.DeleteButton.Enabled = False
                Me.EditPanel.Enabled = True

                Call ClearLogFilter(listView)

            Case 1
                Me.ValidButton.Enabled = True
                Me.InvalidButton.Enabled = True
                Me.ModifyButton.Enabled = True
                Me.AppendButton.Enabled = True
                Me.DeleteButton.Enabled = True
                Me.EditPanel.Enabled = True

                Call RestoreLogFilter(listView)

            Case Else
                Me.ValidButton.Enabled = True
                Me.InvalidButton.Enabled = True
                Me.ModifyButton.Enabled = False
                Me.AppendButton.Enabled = False
                Me.DeleteButton.Enabled = True
                Me.EditPanel.Enabled = False

                Call ClearLogFilter(listView)

        End Select

    End Sub


    ''' <summary>
    ''' Reruns the new tab's selection handler so the buttons and editor match that list. The sound
    ''' panel shows only on the target tab and only in LogCall mode.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Dim listView As JALMERIX.CustomControl.FilterListView

        If Me.TabControl1.SelectedIndex = 0 Then
            listView = Me.FilterTargetListView
            Call FilterTargetListView_SelectedIndexChanged(listView, Nothing)

            If Me.DisplayMode = eDisplayMode.LogCall Then
                Me.SoundSelectPanel.Visible = True
            Else
                Me.SoundSelectPanel.Visible = False
            End If
        Else
            listView = Me.FilterExceptListView
            Call FilterExceptListView_SelectedIndexChanged(listView, Nothing)

            Me.SoundSelectPanel.Visible = False

        End If

    End Sub

#End Region

#Region "正規表現"
    Private Sub MessageTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MessageTextBox.TextChanged
        Call CheckRegex()
    End Sub

    ''' <summary>
    ''' Wildcards don't apply to regex matching, so the option is cleared and locked. CheckRegex
    ''' then checks the current message against the new mode.
    ''' </summary>
    Private Sub MatchRegexRadioButton_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MatchRegexRadioButton.CheckedChanged
        Me.WildCardCheckBox.Enabled = False
        Me.WildCardCheckBox.Checked = False

        Call CheckRegex()
    End Sub

    Private Sub MatchLeftRadioButton_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MatchLeftRadioButton.CheckedChanged
        Me.WildCardCheckBox.Enabled = True
        Call CheckRegex()
    End Sub

    Private Sub MatchPartRadioButton_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MatchPartRadioButton.CheckedChanged
        Me.WildCardCheckBox.Enabled = True
        Call CheckRegex()
    End Sub

    ''' <summary>
    ''' For Send the talker field is labelled as the destination. Log lines have no talker, so the
    ''' field is emptied and disabled, and MakeLogFilter then stores an empty talker.
    ''' </summary>
    Private Sub LogTypeComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LogTypeComboBox.SelectedIndexChanged
        Select Case Me.LogTypeComboBox.SelectedIndex
            Case EnumLogType.All
                Me.TalkerLabel.Text = "発信者"
            Case EnumLogType.Chat
                Me.TalkerLabel.Text = "発信者"
            Case EnumLogType.Recv
                Me.TalkerLabel.Text = "発信者"
            Case EnumLogType.Send
                Me.TalkerLabel.Text = "発信先"
            Case Else

        End Select

        If Me.LogTypeComboBox.SelectedIndex = EnumLogType.Log Then
            Me.TalkerTextBox.Text = String.Empty
            Me.TalkerTextBox.Enabled = False
        Else
            Me.TalkerTextBox.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' In regex mode the message must pass LogFilter.IsValidRegex. If it fails, the text turns red
    ''' and Append is disabled. The other modes accept any text.
    ''' </summary>
    Private Sub CheckRegex()
        If Me.MatchRegexRadioButton.Checked Then
            If LogFilter.IsValidRegex(Me.MessageTextBox.Text) Then
                Me.MessageTextBox.ForeColor = Color.Black
                Me.AppendButton.Enabled = True
            Else
                Me.MessageTextBox.ForeColor = Color.Red
                Me.AppendButton.Enabled = False
            End If
        Else
            Me.MessageTextBox.ForeColor = Color.Black
            Me.AppendButton.Enabled = True
        End If
    End Sub
#End Region

#Region "サウンドファイル"
    ''' <summary>
    ''' Copies the chosen file into the Sound folder, creating the folder if needed, and selects its
    ''' name in the sound combo. Sounds are always played by name from that folder.
    ''' </summary>
    Private Sub SoundFileSelectButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SoundFileSelectButton.Click
        Try
            Dim ofd As New OpenFileDialog
            ofd.FileName = ""
            ofd.Filter = "サウンドファイル(*.wav;*.mp3,*.mid)|*.wav;*.mp3;*.mid"
            ofd.FilterIndex = 1
            ofd.Title = "ファイルを選択してください"
            ofd.RestoreDirectory = True
            ofd.CheckFileExists = True
            ofd.CheckPathExists = True
            ofd.Multiselect = False

            ' The dialog is disposed on both paths, including when the user cancels.
            If ofd.ShowDialog() <> DialogResult.OK Then ofd.Dispose() : Exit Sub

            Dim selFile As String = ""
            selFile = ofd.FileName
            ofd.Dispose()
            ofd = Nothing

            If Directory.Exists(Me._soundDir) = False Then
                Directory.CreateDirectory(Me._soundDir)
            End If

            Dim copyFile As String = ""
            copyFile = Path.Combine(Me._soundDir, Path.GetFileName(selFile))

            ' This is a string comparison, so the file is not copied onto itself when it was
            ' picked from the Sound folder.
            If selFile = copyFile Then
                'コピー不要
            Else
                If Not File.Exists(copyFile) Then
                    File.Copy(selFile, copyFile)
                ElseIf FileCompare.IsSame(selFile, copyFile) Then
                    'NOP
                Else
                    Dim msg As String = "同名のファイルがサウンドフォルダに既に存在します。"
                    MsgBox(msg, vbInformation)
                    Exit Sub
                End If

                ' The reload resets the combo to "Beep", so the new name is selected only after
                ' it.
                Me.LoadSoundComboBoxItems()
            End If


            Dim fileName As String = Path.GetFileName(copyFile)
            Me.SoundComboBox.Text = fileName


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "DOLログ見張り台")
        End Try
    End Sub

    ''' <summary>
    ''' A shared player used to preview the chosen sound.
    ''' </summary>
    Private WithEvents SoundControler As New L3.SoundControler

    Private Sub SoundTestButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SoundTestButton.Click
        Dim soundFile As String = String.Empty

        ' A name ending in ".wav", ".mp3" or ".mid" in any case, such as "Alarm.WAV", is played
        ' from the Sound folder. Other names, such as the system sound "Beep", are passed on as
        ' they are.
        Select Case Strings.Right(Me.SoundComboBox.Text, 4).ToLower
            Case ".wav", ".mp3", ".mid"
                soundFile = Path.Combine(Me._soundDir, Me.SoundComboBox.Text)
            Case Else
                soundFile = Me.SoundComboBox.Text
        End Select

        Me.SoundControler.SoundPlay(soundFile)

    End Sub

    ''' <summary>
    ''' Playback stops as soon as the test button loses focus.
    ''' </summary>
    Private Sub SoundTestButton_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SoundTestButton.LostFocus
        Me.SoundControler.SoundStop()
    End Sub

#End Region

End Class
