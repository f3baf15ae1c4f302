Imports Xunit

' The library behind the form has one state per process: one test at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class ElzedDemoMainTests

    <Fact>
    Public Sub StartLinksTheProgramsVariableAndOperators()
        Using form = Open()
            ' TrimEnd drops trailing spaces, so the check holds even if the text comes back padded
            ' to a fixed length.
            Assert.Equal("Holy wazoo, Batman!", Evaluate(form, "testString")(1).TrimEnd())
            Assert.Equal("3.5", Evaluate(form, "MyOtherOp(1.5, 2)")(1))
            Assert.Equal("abc", Evaluate(form, "ExtOperator(""abc"")")(1))
            ' These pin the results the program's own operators give: 1024 from 2 and 10, and 12
            ' from 3 and 4.
            Assert.Equal("1024", Evaluate(form, "xfunc(2, 10)")(1))
            Assert.Equal("12", Evaluate(form, "yfunc(3, 4)")(1))
        End Using
    End Sub

    <Fact>
    Public Sub EvaluateShowsNumberStringBooleanAndError()
        Using form = Open()
            ' Multiplication binds first, so 3*4 = 12 and then 2+12 = 14, and a nonzero number
            ' reads as True.
            Assert.Equal({"14", "14", "True", ""}, Evaluate(form, "2+3*4"))
            ' Load makes true -1.
            Assert.Equal({"-1", "True", "True", ""}, Evaluate(form, "1<2"))
            ' Power groups from the right: 3^2 = 9 and 2^9 = 512, so the comparison is false and
            ' shows 0. Grouping from the left would give 64 and true.
            Assert.Equal({"0", "False", "False", ""}, Evaluate(form, "2^3^2 <> 512"))
            ' A string has no number or boolean: the last conversion's error stays on the line.
            Dim text = Evaluate(form, """abc""")
            ' The error column is checked separately with Contains, because only part of its text
            ' is fixed.
            Assert.Equal({"0", "abc", "False"}, text.Take(3))
            Assert.Contains("type mismatch", text(3))
        End Using
    End Sub

    <Fact>
    Public Sub CallbackOperatorsGetTheirArguments()
        Using form = Open()
            ' Index 2 is the Boolean column, which follows the third argument passed in.
            Assert.Equal("True", Evaluate(form, "MyOperator(1, ""a"", true)")(2))
            Assert.Equal("False", Evaluate(form, "MyOperator(1, ""a"", false)")(2))
            ' Only numbers are summed.
            Assert.Equal("2", Evaluate(form, "MyOtherOp(2, ""x"")")(1))
            ' The delegates must outlive a collection.
            GC.Collect()
            ' Waiting for finalizers lets anything the collection freed be finalized before the
            ' next call reaches the callback.
            GC.WaitForPendingFinalizers()
            Assert.Equal("True", Evaluate(form, "MyOperator(2, ""b"", 1<2)")(2))
        End Using
    End Sub

    <Fact>
    Public Sub ErrorsShowTheLibrarysText()
        Using form = Open()
            ' This good result comes first, so the failed parse below can be seen to leave "1" in
            ' place.
            Assert.Equal({"1", "1", "True", ""}, Evaluate(form, "1"))
            Assert.StartsWith("syntax error", Evaluate(form, "2x")(3))
            ' A failed parse leaves the last results on screen.
            Assert.Equal("1", form.NumResult.Text)
            Assert.StartsWith("syntax error", Evaluate(form, "(1+2")(3))
            Assert.StartsWith("unknown name", Evaluate(form, "nosuch + 1")(3))
            Assert.StartsWith("unknown name", Evaluate(form, "nosuch(1)")(3))
            Assert.StartsWith("argument of the wrong type", Evaluate(form, "MyOperator(1, 2, true)")(3))
            Assert.StartsWith("wrong number of arguments", Evaluate(form, "MyOperator(1, ""a"")")(3))
            Assert.StartsWith("division by zero", Evaluate(form, "1/(2-2)")(3))
            Dim lines = Evaluate(form, "1 + ""a""")
            Assert.StartsWith("type mismatch", lines(3))
            ' An empty box does nothing.
            Assert.Equal(lines, Evaluate(form, ""))
        End Using
    End Sub

    <Fact>
    Public Sub CopyAndClear()
        Using form = Open()
            Evaluate(form, "2*21")
            ' Copy moves the Number result, 2*21 = 42, into the expression box.
            form.Copy.PerformClick()
            Assert.Equal("42", form.ExpBox.Text)
            form.Clear.PerformClick()
            Assert.Equal({"", "", "", "", ""}, {form.ExpBox.Text, form.NumResult.Text, form.StrResult.Text, form.BoolResult.Text, form.ErrMsgBox.Text})
        End Using
    End Sub

    <Fact>
    Public Sub CloseDestroysTheContext()
        ' There is no Using here, because the form is closed by hand before the context is
        ' checked.
        Dim form = Open()
        form.Close()
        ' A nonzero return from lzSetContext is the failure that the error text below explains.
        Assert.NotEqual(0, ElzedBasicDotNet.lzSetContext("VBTest", False))
        Assert.Contains("no such context", ElzedBasicDotNet.lzGetLastErrorText())
    End Sub

End Class
