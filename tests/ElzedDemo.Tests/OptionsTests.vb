Imports Xunit

Public Class OptionsTests

    <Fact>
    Public Sub AllowComplexResults()
        Using form = Open()
            ' With the check box in its starting state a complex result is shown, here 0+2i.
            Assert.Equal("0+2i", Evaluate(form, "sqrt(-4)")(1))
            ' The check box has no PerformClick, so the driver raises its click by reflection.
            Click(form.AllowComplex)
            Dim lines = Evaluate(form, "sqrt(-4)")
            Assert.Equal({"0", ""}, lines.Take(2))
            Assert.StartsWith("complex result not allowed", lines(3))
            ' A negative base with exponent 1/3 is refused too, while (-2)^3, with a whole
            ' exponent, stays real at -8.
            Assert.StartsWith("complex result not allowed", Evaluate(form, "(-8)^(1/3)")(3))
            Assert.Equal("-8", Evaluate(form, "(-2)^3")(1))
        End Using
    End Sub

    <Fact>
    Public Sub NumberBase()
        Using form = Open()
            ' These are 255 in bases 2, 8, 10, 12 and 16; in base 12, 1*144 + 9*12 + 3 = 255. The
            ' Number column stays 255 at every setting.
            Dim expected = {"11111111", "377", "255", "193", "FF"}
            For i = 0 To 4
                form.OutputBase.SelectedIndex = i
                Assert.Equal({"255", expected(i)}, Evaluate(form, "255").Take(2))
            Next
            ' The loop leaves base 16 selected, where 10.5 is A.8 because 0.5 = 8/16.
            Assert.Equal("-A.8", Evaluate(form, "-10.5")(1))
        End Using
    End Sub

    <Fact>
    Public Sub CoordinateFormatAndAngleUnits()
        Using form = Open()
            Assert.Equal("3+4i", Evaluate(form, "3+sqrt(-16)")(1))
            Assert.Equal("3-4i", Evaluate(form, "3-sqrt(-16)")(1))
            form.CoordFormat.SelectedIndex = 0
            ' In polar form 3+4i has magnitude 5 and angle atan(4/3) = 53.1301023542 in degrees.
            Assert.Equal("5@53.1301023542", Evaluate(form, "3+sqrt(-16)")(1))
            Assert.Equal("0.5", Evaluate(form, "sin(30)")(1))
            form.AngleUnit.SelectedIndex = 1
            ' 30 is now taken as radians, and sin of 30 radians is about -0.988.
            Assert.Equal("-0.988031624093", Evaluate(form, "sin(30)")(1))
            form.AngleUnit.SelectedIndex = 2
            ' 100 in this unit is a right angle, so the sine is 1.
            Assert.Equal("1", Evaluate(form, "sin(100)")(1))
        End Using
    End Sub

    <Fact>
    Public Sub SpeedTestSumsItsEvaluationsAndRestoresTheContext()
        Using form = Open()
            form.TestExpression.SelectedIndex = 0
            form.SpeedTest.PerformClick()
            Assert.Equal("16008000000", form.NumResult.Text)
            Dim high = CDbl(form.HighMIPS.Text.Replace(" MIPS", ""))
            Dim low = CDbl(form.LowMIPS.Text.Replace(" MIPS", ""))
            Assert.True(low > 0 And high >= low)
            ' The range text is high minus low rounded to four places, followed by the unit.
            Assert.Equal(CStr(Math.Round(high - low, 4)) & " MIPS", form.MIPSRange.Text)
            Assert.Equal("True", Evaluate(form, "MyOperator(1, ""a"", true)")(2))
            Assert.Equal("Holy wazoo, Batman!", Evaluate(form, "testString")(1).TrimEnd())
        End Using
    End Sub

    <Fact>
    Public Sub APITestLeavesTheProgramWhole()
        Using form = Open()
            form.APITest.PerformClick()
            Assert.Equal("3.5", Evaluate(form, "MyOtherOp(1.5, 2)")(1))
            Assert.Equal("Holy wazoo, Batman!", Evaluate(form, "testString")(1).TrimEnd())
            Assert.NotEqual(0, ElzedBasicDotNet.lzSetContext("API Test", False))
            ' VarTest's numeric array handle is 64 bits wide: none of 256 in a row comes back as 0.
            For i = 1 To 256
                Assert.NotEqual(0UL, ElzedBasicDotNet.lzCreateNumArray(Asc("G"), "dRealArray" & i, 2, 4, 4, 0, 0, 0, 0))
            Next
        End Using
    End Sub

End Class
