Imports System.IO
Imports System.Reflection
Imports JALMERIX
Imports JALMERIX.DOL

''' <summary>
''' One log's control bar and log window, started once for all FormsTests: Mono's X11 driver
''' copes badly with many UI threads starting and stopping.
''' </summary>
Public Class FormsLog
    Implements IDisposable

    Friend ReadOnly Log As FormHandleThread

    Public Sub New()
        L3.Util.CreateDirectory(Define.Path.ConfigDir)
        GlobalVar.ConfigInfo = New Config.ConfigInfo
        GlobalVar.ConfigInfo.Load()
        GlobalVar.ConfigInfo.Refresh()
        If GlobalVar.TaskTrayHandler Is Nothing Then GlobalVar.TaskTrayHandler = New TaskTrayHandler
        GlobalVar.AssignedFormConfigNo.Clear()

        Dim watchPath As String = Path.Combine(Path.GetTempPath(), Date.Now.ToString("yyyyMMddHHmmss") & ".html")
        Log = New FormHandleThread(watchPath, 1, watchPath)
        Log.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Log.Dispose()
        GlobalVar.AssignedFormConfigNo.Clear()
    End Sub
End Class

''' <summary>
''' The control bar and log window parts, driven as the log handler drives them. Each
''' test uses its own words and colours, since the windows keep every line.
''' </summary>
Public Class FormsTests
    Implements IClassFixture(Of FormsLog)

    Private ReadOnly _log As FormHandleThread

    Public Sub New(ByVal fixture As FormsLog)
        _log = fixture.Log
    End Sub

#Region "Helpers"
    ''' <summary>A field, or the property a WithEvents variable becomes.</summary>
    Private Shared Function Member(ByVal target As Object, ByVal name As String) As Object
        Dim flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim f As FieldInfo = target.GetType().GetField(name, flags)
        Return If(f IsNot Nothing, f.GetValue(target), target.GetType().GetProperty(name, flags).GetValue(target, Nothing))
    End Function

    Private Shared Sub Run(ByVal form As Form, ByVal action As Action)
        form.Invoke(action)
    End Sub

    ''' <summary>A mouse click on a label or list, on the form's thread.</summary>
    Private Shared Sub Click(ByVal form As Form, ByVal target As Control)
        Dim onClick As MethodInfo = GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance)
        Run(form, Sub() onClick.Invoke(target, {EventArgs.Empty}))
    End Sub

    ''' <summary>One batch of "#rrggbb|text" lines as the reader hands them on.</summary>
    Private Shared Function Batch(ByVal ParamArray lines As String()) As LogLines
        Dim html As New List(Of String)
        For Each line As String In lines
            html.Add(HtmlLine(line.Substring(1, 6), line.Substring(8)))
        Next
        Return New LogLines(Date.Now, html, False, False)
    End Function

    Private Sub Send(ByVal batch As LogLines)
        _log.SendLog(New List(Of LogLines) From {batch})
    End Sub

    Private Function Window(ByVal key As String) As LogWindowForm
        Dim windows = CType(Field(_log, "_LogWindowForms"), Dictionary(Of String, LogWindowForm))
        Return If(windows.ContainsKey(key), windows(key), Nothing)
    End Function

    ''' <summary>The text of the tab the window shows, the one its search panel searches.</summary>
    Private Shared Function TabText(ByVal window As LogWindowForm) As String
        Return OnForm(window, Function() If(window.UC_RichTextBoxSearchPanel1.RichTextBox Is Nothing, "", window.UC_RichTextBoxSearchPanel1.RichTextBox.Text))
    End Function

    Private Shared Function ColourButton(ByVal window As LogWindowForm, ByVal rgb As String) As CC_LinkLabel
        Return OnForm(window, Function() window.LogSelectPanel.Controls.OfType(Of CC_LinkLabel).Single(Function(b) rgb.Equals(b.Tag)))
    End Function

    ''' <summary>Sends the lines and waits until window 1, shown, has them in its All tab.</summary>
    Private Function SendAndShowAll(ByVal lines As LogLines) As LogWindowForm
        Send(lines)
        _log.SendMessage("LogWindow.Open", "1")
        Dim w As LogWindowForm = Window("1")
        Dim last As String = lines.Lines.Last(Function(l) Not l.IsFilterd).Message
        WaitFor("the All tab", Function()
                                   Click(w, w.CC_AllLogButton)
                                   Return TabText(w).Contains(last)
                               End Function)
        Return w
    End Function
#End Region

    <Fact>
    Public Sub LogLines_AppearInTheirTabs()
        Dim lines As LogLines = Batch("#ffffff|Alice>hello {x}", "#f2f279|Bob >>>psst", "#80aaff|called line", "#80aaff|filtered line")
        lines.Lines(2).IsCalled = True
        lines.Lines(3).IsFilterd = True
        Dim w As LogWindowForm = SendAndShowAll(lines)
        Assert.Contains("psst", TabText(w))
        Assert.DoesNotContain("filtered line", TabText(w))

        ' The tab's first lines go in as one RTF block; braces in them stay text.
        Click(w, ColourButton(w, "#ffffff"))
        Assert.Contains("hello {x}", TabText(w))
        Assert.DoesNotContain("psst", TabText(w))

        Click(w, w.CC_CallLogButton)
        Assert.Contains("called line", TabText(w))
        Assert.DoesNotContain("hello", TabText(w))

        Click(w, w.CC_FilterLogButton)
        Assert.Contains("filtered line", TabText(w))

        ' The tell partner list opens the partner's tab and hides itself.
        Dim tells As LogTellSelectForm = CType(Member(w, "_LogTellSelectForm"), LogTellSelectForm)
        Click(w, w.LogTellLinkButton)
        Run(w, Sub() tells.TellTargetListBox.SelectedItem = "Bob")
        Click(w, tells.TellTargetListBox)
        Assert.Contains("psst", TabText(w))
        Assert.DoesNotContain("hello", TabText(w))
        Assert.False(OnForm(w, Function() tells.Visible))
    End Sub

    <Fact>
    Public Sub SameLogIgnore_DropsRepeatsPerTab()
        Dim w As LogWindowForm = SendAndShowAll(Batch("#ffffff|Alice>warm up"))
        Try
            Run(w, Sub() w.SameLogIgnoreToggleButton.Checked = True)
            Send(Batch("#102030|Carol>again", "#102030|Carol>again"))

            ' The colour tab gets the line the All tab took just before, once.
            Click(w, ColourButton(w, "#102030"))
            Assert.Single(TabText(w).Split({"again"}, StringSplitOptions.None).Skip(1))
        Finally
            Run(w, Sub() w.SameLogIgnoreToggleButton.Checked = False)
        End Try
    End Sub

    <Fact>
    Public Sub SelectForm_OpensNewAndExistingWindows()
        Dim w1 As LogWindowForm = SendAndShowAll(Batch("#ffffff|Alice>so far"))
        Dim bar As ControlBarForm = CType(Field(_log, "_ControlBarForm"), ControlBarForm)
        Dim selector As LogWindowSelectForm = CType(Member(_log, "_LogWindowSelectForm"), LogWindowSelectForm)

        ' The bar's button opens the list; its last entry opens window 2 with the lines so far.
        ' A pass through the window table, as SendLog makes on the log's thread, goes on meanwhile.
        Dim pass As IEnumerator(Of String) = CType(Field(_log, "_LogWindowForms"), Dictionary(Of String, LogWindowForm)).Keys.GetEnumerator()
        Assert.True(pass.MoveNext())
        Run(bar, Sub() bar.WindowSelectorButton.PerformClick())
        Assert.True(OnForm(selector, Function() selector.Visible))
        Run(selector, Sub() selector.WindowListBox.SelectedIndex = selector.WindowListBox.Items.Count - 1)
        Click(selector, selector.WindowListBox)
        Dim w2 As LogWindowForm = Nothing
        WaitFor("window 2", Function()
                               w2 = Window("2")
                               Return w2 IsNot Nothing AndAlso TabText(w2).Contains("so far")
                           End Function)
        pass.MoveNext()
        Assert.Equal({1, 2}, OnForm(selector, Function() selector.WindowListBox.Items.OfType(Of Integer).ToArray()))

        ' From window 2 the list marks window 2; picking 1 shows the hidden window 1 again.
        Run(w1, Sub() w1.Close())
        Click(w2, w2.WindowSelectorButton)
        Assert.Equal(2, OnForm(selector, Function() selector.WindowListBox.SelectedItem))
        Run(selector, Sub() selector.WindowListBox.SelectedItem = 1)
        Click(selector, selector.WindowListBox)
        Assert.True(OnForm(w1, Function() w1.Visible))
    End Sub

    <Fact>
    Public Sub SearchPanel_FindsNextAndPrevious()
        Dim w As LogWindowForm = SendAndShowAll(Batch("#ffffff|Alice>kiwi one", "#ffffff|Alice>banana", "#ffffff|Alice>kiwi two"))
        Dim panel As UC_RichTextBoxSearchPanel = w.UC_RichTextBoxSearchPanel1

        Click(w, w.SearchWordLinkButton)
        Dim found As Integer() = OnForm(w, Function()
                                               Dim box As RichTextBox = panel.RichTextBox
                                               panel.SearchTextBox.Text = "KIWI"
                                               box.Select(0, 0)
                                               panel.NextButton.PerformClick()
                                               Dim first As Integer = box.SelectionStart
                                               panel.NextButton.PerformClick()
                                               Dim second As Integer = box.SelectionStart
                                               panel.PrevButton.PerformClick()
                                               Return {first, second, box.SelectionStart}
                                           End Function)
        Dim text As String = TabText(w)
        Assert.Equal({text.IndexOf("kiwi"), text.LastIndexOf("kiwi"), text.IndexOf("kiwi")}, found)

        ' CTRL+F toggles the panel as 探 does.
        Dim processCmdKey As MethodInfo = GetType(LogWindowForm).GetMethod("ProcessCmdKey", BindingFlags.NonPublic Or BindingFlags.Instance)
        Dim ctrlF = Function() OnForm(w, Function()
                                             processCmdKey.Invoke(w, {New Message(), Keys.Control Or Keys.F})
                                             Return panel.Visible
                                         End Function)
        Assert.False(ctrlF())
        Assert.True(ctrlF())
    End Sub

    <Fact>
    Public Sub Ghost_PointerAlongAnEdgeLine_EntersThroughTheEdgeItCrossed()
        Dim w As LogWindowForm = SendAndShowAll(Batch("#ffffff|Alice>ghost"))
        Dim ghost As Object = Member(w, "GhostFormMaterializer")
        Dim passed As MethodInfo = ghost.GetType().GetMethod("GetMousePassedBorder", BindingFlags.NonPublic Or BindingFlags.Instance)
        ' Along the top row from left of the window into it: the left edge.
        Dim crossed As Object = OnForm(w, Function() passed.Invoke(ghost, {New Drawing.Point(w.Left - 10, w.Top), New Drawing.Point(w.Left + 10, w.Top), w}))
        Assert.Equal("Left", crossed.ToString())
    End Sub

    <Fact>
    Public Sub SettingsButtonAndTrayItem_OpenOneConfigForm()
        Dim bar As ControlBarForm = CType(Field(_log, "_ControlBarForm"), ControlBarForm)
        CType(Member(GlobalVar.TaskTrayHandler, "_SettingMenuItem"), MenuItem).PerformClick()
        Dim first As ConfigForm = GlobalVar.ConfigForm
        Assert.True(OnForm(first, Function() first.Visible))
        Run(bar, Sub() bar.OpenConfigToolStripButton.PerformClick())
        Assert.Same(first, GlobalVar.ConfigForm)

        ' OK and Cancel close the form; the next click opens a new one.
        Run(first, Sub() first.Close())
        Run(bar, Sub() bar.OpenConfigToolStripButton.PerformClick())
        Dim second As ConfigForm = GlobalVar.ConfigForm
        Assert.True(first.IsDisposed)
        Assert.True(OnForm(second, Function() second.Visible))
        Run(second, Sub() second.Close())
    End Sub

    <Fact>
    Public Sub CalledLines_OpenTheAlertDialogOnlyForAnAlertAction()
        Dim bar As ControlBarForm = CType(Field(_log, "_ControlBarForm"), ControlBarForm)
        ' The alert dialog starts muted; the user turns it on.
        Run(bar, Sub() bar.DeterAlertToolStripButton.PerformClick())
        Dim popupOnly As LogLines = Batch("#80aaff|popup line")
        popupOnly.Lines(0).IsCalled = True
        popupOnly.Lines(0).CallAction = New Config.CallAction With {.NoticePopup = True, .AlertDialog = False}
        Send(popupOnly)
        Assert.Null(OnForm(bar, Function() bar._AlertDialog))

        Dim alert As LogLines = Batch("#80aaff|alert line")
        alert.Lines(0).IsCalled = True
        alert.Lines(0).CallAction = New Config.CallAction With {.NoticePopup = False, .AlertDialog = True}
        Send(alert)
        Assert.True(OnForm(bar, Function() bar._AlertDialog IsNot Nothing AndAlso bar._AlertDialog.Visible))
    End Sub

    <Fact>
    Public Sub CalledLines_PopupClosesOnClickWhileOpeningAndAfterItsTime()
        Dim bar As ControlBarForm = CType(Field(_log, "_ControlBarForm"), ControlBarForm)
        Dim popup As PopupWindow = bar._PopupWindow
        Dim called = Function(text As String)
                         Dim lines As LogLines = Batch("#80aaff|" & text)
                         lines.Lines(0).IsCalled = True
                         lines.Lines(0).CallAction = New Config.CallAction With {.NoticePopup = True, .Sound2Use = False}
                         Return lines
                     End Function
        ' Closed while it still opens, it stays closed.
        Run(bar, Sub()
                     bar.SendMessage("RaiseCallAction", called("popup closed early").Lines)
                     popup.CloseButton.PerformClick()
                 End Sub)
        Threading.Thread.Sleep(500)
        Assert.False(OnForm(bar, Function() popup.Visible))

        ' Shown at once, its countdown runs once it shows. Mono now and then stops it at once with
        ' a Resize event of its own for a window it has just shown, so this is tried three times.
        Dim closeTimer As Timer = CType(Member(popup, "CloseTimer"), Timer)
        Dim countsDown = Function()
                             bar.SendMessage("RaiseCallAction", called("popup at once").Lines)
                             Dim running As Boolean = popup.Visible AndAlso closeTimer.Enabled
                             popup.CloseButton.PerformClick()
                             Return running
                         End Function
        Run(bar, Sub()
                     popup.DisplaySpeed = 0
                     popup.DisplayTime = 1
                     popup.MaxRowCount = 1
                 End Sub)
        Try
            Dim running As Boolean = False
            For attempt As Integer = 1 To 3
                running = OnForm(bar, countsDown)
                If running Then Exit For
                Threading.Thread.Sleep(500)
            Next
            Assert.True(running)

            ' Standing, one row high, so that a new line leaves its size and Mono raises no Resize,
            ' it closes after its time.
            Run(bar, Sub() popup.DisplayTime = 0)
            Send(called("popup stands"))
            WaitFor("the popup to open", Function() OnForm(bar, Function() popup.Visible))
            Threading.Thread.Sleep(500)
            Run(bar, Sub() popup.DisplayTime = 1)
            Send(called("popup closes after its time"))
            WaitFor("the popup to close", Function() Not OnForm(bar, Function() popup.Visible))
        Finally
            Run(bar, Sub()
                         popup.DisplaySpeed = 3
                         popup.DisplayTime = 7
                         popup.MaxRowCount = 5
                     End Sub)
        End Try
    End Sub

End Class
