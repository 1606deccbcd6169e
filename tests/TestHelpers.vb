Imports System.Configuration
Imports System.Reflection
Imports MySqlConnector

Module TestHelpers
    ' Runs a click and answers each dialog it opens in turn: a DialogResult answers a message box,
    ' a String is the file to open in a file dialog. Returns the message boxes' texts.
    Function Answer(click As Action, ParamArray answers() As Object) As List(Of String)
        Dim texts As New List(Of String)
        Dim pending As New Queue(Of Object)(answers)
        Using timer As New Timer With {.Interval = 100}
            AddHandler timer.Tick,
                Sub()
                    Dim dialog = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal AndAlso f.Visible)
                    If dialog Is Nothing Then Return
                    ' A dialog that the test did not expect is cancelled, so the test fails rather than waits.
                    Dim reply = If(pending.Count > 0, pending.Dequeue(), DialogResult.Cancel)
                    Dim textField = dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                    If textField IsNot Nothing Then texts.Add(CStr(textField.GetValue(dialog)))
                    If TypeOf reply Is String Then
                        dialog.Controls.OfType(Of ComboBox).First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = CStr(reply)
                        CType(dialog.AcceptButton, Button).PerformClick()
                    Else
                        dialog.DialogResult = CType(reply, DialogResult)
                    End If
                End Sub
            timer.Start()
            click()
        End Using
        Assert.Empty(pending)
        Return texts
    End Function

    ' Runs SQL on the program's database with @p0, @p1, ... bound to the values; returns each row's
    ' values joined by "|".
    Function Query(sql As String, ParamArray values() As Object) As List(Of String)
        Dim rows As New List(Of String)
        Using conn As New MySqlConnection(ConfigurationManager.ConnectionStrings("PKCodeDB").ConnectionString),
              cmd As New MySqlCommand(sql, conn)
            For i = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            conn.Open()
            Using reader = cmd.ExecuteReader()
                While reader.Read()
                    rows.Add(String.Join("|", Enumerable.Range(0, reader.FieldCount).Select(Function(c) reader.GetValue(c))))
                End While
            End Using
        End Using
        Return rows
    End Function
End Module
