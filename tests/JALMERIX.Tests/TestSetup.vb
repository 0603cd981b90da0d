Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports JALMERIX
Imports JALMERIX.DOL

' The program keeps its state in GlobalVar and runs each log's forms on their own threads, so the
' tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Writing game logs and reading the forms that each log's threads own.
''' </summary>
Friend Module TestSetup
    Friend Function HtmlLine(ByVal rgb As String, ByVal text As String) As String
        Return String.Format("<FONT color=""#{0}"">{1}</FONT><BR>", rgb, text.Replace(">", "&gt;"))
    End Function

    Friend Sub WriteLog(ByVal path As String, ByVal lines As List(Of String))
        Dim all As New List(Of String) From {"<HTML>", "<HEAD>", "<META http-equiv=""Content-Type"" content=""text/html; charset=UTF-8"">", "</HEAD>", "<BODY bgcolor=""#000000"">"}
        all.AddRange(lines)
        all.Add("</BODY>")
        all.Add("</HTML>")
        File.WriteAllText(path, String.Join(vbCrLf, all) & vbCrLf)
    End Sub

    Friend Function Field(ByVal target As Object, ByVal name As String) As Object
        Return target.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(target)
    End Function

    ''' <summary>Reads form state on the form's own thread.</summary>
    Friend Function OnForm(Of T)(ByVal form As Form, ByVal read As Func(Of T)) As T
        Return CType(form.Invoke(read), T)
    End Function

    Friend Sub WaitFor(ByVal what As String, ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 10)
        Dim limit As DateTime = Date.Now.AddSeconds(seconds)
        Do Until condition()
            If Date.Now > limit Then Assert.True(False, "timed out waiting for " & what)
            Thread.Sleep(100)
        Loop
    End Sub

    Friend Function ControlBar(ByVal handler As LogHandleThread) As ControlBarForm
        Return CType(Field(Field(handler, "_formHandleThread"), "_ControlBarForm"), ControlBarForm)
    End Function

    Friend Function LogWindow(ByVal handler As LogHandleThread) As LogWindowForm
        Return CType(Field(Field(handler, "_formHandleThread"), "_LogWindowForms"), Dictionary(Of String, LogWindowForm))("1")
    End Function

    ''' <summary>
    ''' Waits until the watcher's handler of a new log shows its control bar and the line in its log
    ''' window.
    ''' </summary>
    Friend Function WaitForLogForms(ByVal text As String) As LogHandleThread
        Dim handler As LogHandleThread = Nothing
        ' The watcher keys the handler by the file's full name.
        WaitFor("the log's handler", Function()
                                         handler = GlobalVar.LogHandleContainers.Values.FirstOrDefault(Function(h) h IsNot Nothing)
                                         Return handler IsNot Nothing
                                     End Function)
        Dim bar As ControlBarForm = ControlBar(handler)
        WaitFor("the control bar", Function() OnForm(bar, Function() bar.Visible))
        Dim window As LogWindowForm = LogWindow(handler)
        WaitFor("the log window's line", Function() AllTabText(window).Contains(text))
        Return handler
    End Function

    Friend Function AllTabText(ByVal window As LogWindowForm) As String
        Return OnForm(window, Function()
                                  Dim tabs = CType(Field(window, "_TextBoxList"), Dictionary(Of String, CC_RichTextBox))
                                  Return If(tabs.ContainsKey("All"), tabs("All").Text, "")
                              End Function)
    End Function
End Module
