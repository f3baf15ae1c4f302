' Drives the real form as a user does.
Module FormDriver

    ' Opens the form as the program does: Show runs Load.
    Function Open() As ElzedDemoMain
        Dim form As New ElzedDemoMain
        form.Show()
        Return form
    End Function

    ' Types an expression, clicks Evaluate and returns as Number, as String, as Boolean and the error line.
    Function Evaluate(ByVal form As ElzedDemoMain, ByVal text As String) As String()
        form.ExpBox.Text = text
        form.Evaluate.PerformClick()
        Return {form.NumResult.Text, form.StrResult.Text, form.BoolResult.Text, form.ErrMsgBox.Text}
    End Function

    ' Clicks a control that has no PerformClick, such as a check box.
    Sub Click(ByVal control As System.Windows.Forms.Control)
        GetType(System.Windows.Forms.Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(control, {EventArgs.Empty})
    End Sub

End Module
