' Keeps settings as strings in one String-keyed dictionary and converts them on the way in and
' out: integers as decimal text, booleans as "1" or "0", and WinForms controls through typed
' overloads that delegate to the scalar ones. Each GetValue falls back to a supplied default when
' the key is missing or the stored text cannot be read as the requested type. It writes the result
' into its ByRef argument, and the Function forms also return it. A control and a plain value
' stored under the same key share one string.
Imports System.Windows.Forms
Namespace L3
Class DictionaryHandler
    Public Sub New()
        MyBase.New()

    End Sub

    ''' <summary>
    ''' Keys use the default String comparer, so "Width" and "width" are separate entries.
    ''' </summary>
    Friend Property Dictionary As New Dictionary(Of String, String)

    Friend Sub Clear()
        Dictionary.Clear()
    End Sub

    Friend Sub SetValue(ByVal key As String, ByVal value As String)
        If Not Dictionary.ContainsKey(key) Then Dictionary.Add(key, Nothing)
        Dictionary(key) = value
    End Sub
    Friend Function GetValue(ByVal key As String, ByRef variable As String, Optional ByVal defaultValue As String = "") As String
        If Dictionary.ContainsKey(key) Then
            variable = Dictionary(key)
        Else
            variable = defaultValue
        End If

        Return variable
    End Function

    Friend Sub SetValue(ByVal key As String, ByVal value As Integer)
        If Not Dictionary.ContainsKey(key) Then Dictionary.Add(key, Nothing)
        Dictionary(key) = value.ToString
    End Sub

    Friend Function GetValue(ByVal key As String, ByRef variable As Integer, Optional ByVal defaultValue As Integer = 0) As Integer
        variable = defaultValue
        Dim parsed As Integer
        ' The default is set first and replaced only when the stored text parses as an Integer:
        ' "42" gives 42, while "4.2" or "abc" leave the default in place.
        If Dictionary.ContainsKey(key) AndAlso Integer.TryParse(Dictionary(key), parsed) Then
            variable = Dictionary(key)
        End If

        Return variable
    End Function

    Friend Sub SetValue(ByVal key As String, ByVal value As Boolean)
        If Not Dictionary.ContainsKey(key) Then Dictionary.Add(key, Nothing)
        If value Then
            Dictionary(key) = "1"
        Else
            Dictionary(key) = "0"
        End If
    End Sub

    Friend Function GetValue(ByVal key As String, ByRef value As Boolean, Optional ByVal defaultValue As Boolean = False) As Boolean

        If Dictionary.ContainsKey(key) Then
            ' Only the exact strings "1" and "0" are recognised; any other stored text, such as
            ' "True", yields the default.
            Select Case Dictionary(key)
                Case "1"
                    value = True
                Case "0"
                    value = False
                Case Else
                    value = defaultValue
            End Select
        Else
            value = defaultValue
        End If

        Return value
    End Function

    Friend Sub SetValue(ByVal key As String, ByVal ctrl As System.Windows.Forms.TextBox)
        SetValue(key, ctrl.Text)
    End Sub

    Friend Sub GetValue(ByVal key As String, ByRef ctrl As System.Windows.Forms.TextBox, Optional ByVal defaultValue As String = "")
        ' ctrl.Text is a property passed ByRef, so VB copies it in and writes the looked-up value
        ' back into the TextBox after the call; the CheckBox and RadioButton overloads do the same
        ' with Checked.
        GetValue(key, ctrl.Text, defaultValue)
    End Sub

    Friend Sub SetValue(ByVal key As String, ByVal ctrl As System.Windows.Forms.CheckBox)
        SetValue(key, ctrl.Checked)
    End Sub

    Friend Sub GetValue(ByVal key As String, ByRef ctrl As CheckBox, Optional ByVal defaultValue As Boolean = False)
        GetValue(key, ctrl.Checked, defaultValue)
    End Sub

    Friend Sub SetValue(ByVal key As String, ByVal ctrl As System.Windows.Forms.RadioButton)
        SetValue(key, ctrl.Checked)
    End Sub
    Friend Sub GetValue(ByVal key As String, ByRef ctrl As RadioButton, Optional ByVal defaultValue As Boolean = False)
        GetValue(key, ctrl.Checked, defaultValue)
    End Sub

    Friend Sub SetValue(ByVal key As String, ByVal ctrl As System.Windows.Forms.ComboBox)
        SetValue(key, ctrl.SelectedValue)
    End Sub

    Friend Sub GetValue(ByVal key As String, ByRef ctrl As ComboBox, Optional ByVal defaultSelectedValue As String = "")
        GetValue(key, ctrl.SelectedValue, defaultSelectedValue)
    End Sub

    Friend Sub SetValue(ByVal key As String, ByVal ctrl As System.Windows.Forms.NumericUpDown)
        ' The indexer adds the key if it is absent, and the Decimal is stored in its string form.
        Dictionary(key) = ctrl.Value
    End Sub

    Friend Sub GetValue(ByVal key As String, ByRef ctrl As System.Windows.Forms.NumericUpDown, Optional ByVal defaultValue As Decimal = 0.0)
        If Dictionary.ContainsKey(key) Then
            ' The stored string is converted back to Decimal on assignment, so text that is not a
            ' number raises an error here instead of falling back to the default, and the control
            ' itself rejects a value outside its Minimum..Maximum range.
            ctrl.Value = Dictionary(key)
        Else
            ctrl.Value = defaultValue
        End If

    End Sub

End Class
End Namespace
