' Keeps named word lists, loaded from and saved to a two-column Name/Value text table, and expands
' placeholders in a regular expression into alternations of each name's words. Values must hold a
' list for every entry of Names.
Namespace Config
    ''' <summary>
    ''' いずれかの語に置き換えた正規表現を作る。
    ''' </summary>
    Friend Class AssignWords
        Friend Names As New List(Of String)
        Friend Values As New Dictionary(Of String, List(Of String))
        Friend Function Save(ByVal file As String) As Boolean
            Dim lines As New List(Of Dictionary(Of String, String))
            For Each Name As String In Names
                ' Each word becomes its own row, so a name with three words is written as three
                ' rows sharing that name.
                For Each value As String In Values(Name)
                    Dim line As New Dictionary(Of String, String)
                    line.Add("Name", Name)
                    line.Add("Value", value)
                    lines.Add(line)
                Next
            Next
            Dim tt As New L3.TextTable(file)
            tt.Columns = New List(Of String)
            tt.Columns.Add("Name")
            tt.Columns.Add("Value")
            tt.Values = lines
            tt.Save()
            Return True
        End Function
        Friend Function Load(ByVal file As String) As Boolean
            Dim tt As New L3.TextTable(file)
            tt.Load()
            Dim lines As New List(Of Dictionary(Of String, String))
            lines = tt.Values

            ' Load replaces both collections rather than merging into them.
            Names = New List(Of String)
            Values = New Dictionary(Of String, List(Of String))

            For Each line In lines
                ' Rows lacking either column are skipped.
                If Not (line.ContainsKey("Name") And line.ContainsKey("Value")) Then
                    Continue For
                End If
                Dim Name As String = line("Name")
                Dim value As String = line("Value")
                ' Repeated names gather their words into one list in file order, and Names keeps
                ' first-seen order.
                If Not Names.Contains(Name) Then
                    Names.Add(Name)
                    Values.Add(Name, New List(Of String))
                End If
                Values(Name).Add(value)
            Next

            Return True
        End Function
        Public Function AssignValue(ByVal expression As String) As String
            AssignValue = expression
            For Each name As String In Names
                Dim value As String = String.Join("|", Values(name).ToArray)
                ' This is plain text replacement, so "\{%color%}" with the words red and blue
                ' becomes "(red|blue)", with the words inserted unescaped.
                name = "\{%" & name & "%}"
                value = String.Format("({0})", value)
                AssignValue = AssignValue.Replace(name, value)
            Next
        End Function
    End Class
End Namespace
