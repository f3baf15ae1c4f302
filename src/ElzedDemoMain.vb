' Runs a Windows Forms demo of the Elzed expression library. The load handler initializes the
' library, sets parsing and output options, and creates and activates a private context named
' VBTest. While that context is active, it links a string variable, defines a custom error and
' registers five operators. The option controls pass their choices to the library. Evaluate parses
' the expression box into a handle, evaluates it as a number, a string and a Boolean, and then
' deletes the handle. The speed test times four million evaluations in a temporary context, keeps
' MIPS statistics for each expression across clicks, and then makes VBTest active again; closing
' the form destroys VBTest.
Option Explicit On

Imports ElzedDemo.ElzedBasicDotNet


Friend Class ElzedDemoMain
    Inherits System.Windows.Forms.Form

    Public lTextExpression As Integer

    ''' <summary>
    ''' Each of the three arrays has six slots (indices 0 to 5), one for each expression case in the
    ''' speed test. The arrays live on the form, so high, low and average MIPS build up across
    ''' clicks. A stored 0 means that expression has not been run yet.
    ''' </summary>
    Private dLowMIPS(5) As Double
    Private dHighMIPS(5) As Double
    Private dAvrMIPS(5) As Double


    ''' <summary>
    ''' When True, the option handlers below skip passing changes to the library. This class only
    ''' reads the flag and never sets it.
    ''' </summary>
    Public Property IsInitializing() As Boolean
        Get
            Return IsInitializingFlag
        End Get
        Set(ByVal Value As Boolean)
            IsInitializingFlag = Value
        End Set
    End Property
    Private IsInitializingFlag As Boolean

    Private Sub AllowComplex_CheckStateChanged( _
          ByVal eventSender As System.Object, _
           ByVal eventArgs As System.EventArgs) _
            Handles AllowComplex.CheckStateChanged

        If Not IsInitializing Then

            ' Only Unchecked turns complex results off; Checked and Indeterminate both turn them
            ' on.
            If AllowComplex.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                lzSetAllowComplexResults(False)
            Else
                lzSetAllowComplexResults(True)
            End If

        End If

    End Sub


    Private Sub APITest_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles APITest.Click

        APITesting.VarTest()
        APITesting.ArrayTest()

    End Sub

    Private Sub Clear_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Clear.Click

        NumResult.Text = ""
        StrResult.Text = ""
        BoolResult.Text = ""
        ErrMsgBox.Text = ""
        ExpBox.Text = ""

    End Sub


    Private Sub Copy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Copy.Click

        ' Copies the last string result into the expression box so it can be evaluated again.
        ExpBox.Text = StrResult.Text

    End Sub

    ''' <summary>
    ''' Parses the expression box text once, evaluates the same handle several ways, shows each
    ''' result, and then deletes the handle so it is not used again.
    ''' </summary>
    Private Sub Evaluate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Evaluate.Click
        Dim bRetVal As Boolean
        Dim dImagResult As Double
        Dim dRealResult As Double
        Dim hExp As ULong
        Dim iRetVal As Integer
        Dim szResult As String
        Dim bIsBooleanTrue As Byte
        Dim eType As Byte
        Dim szInputString As String

        ' Reads the string that the load handler linked under the name testString while VBTest was
        ' active.
        szInputString = APITesting.szTestString.Value

        ' With an empty expression box nothing happens, and earlier results and error text stay on
        ' screen.
        If Len(ExpBox.Text) > 0 Then

            hExp = lzParseExp(ExpBox.Text)

            ' A positive value is a valid handle. Zero goes to the else branch, which shows the
            ' library's last error text instead.
            If hExp > 0 Then

                ' display results 
                bIsBooleanTrue = lzGetBooleanTrue()
                ' Each evaluation is followed by the matching lzGetLast getter, and the getter's
                ' value overwrites it. So what is displayed is the library's last-result state
                ' after that evaluation.
                eType = lzEvalExpHndl(hExp)
                eType = lzGetLastResultType()
                dRealResult = lzEvalExpStrToComp(ExpBox.Text, dImagResult)
                dRealResult = lzEvalExpHndlToComp(hExp, dImagResult)
                dRealResult = lzGetLastRealResult()
                dImagResult = lzGetLastImagResult()

                dRealResult = lzEvalExpHndlToNum(hExp)
                dRealResult = lzGetLastNumResult()
                NumResult.Text = CStr(dRealResult)

                szResult = lzEvalExpHndlToStr(hExp)
                szResult = lzGetLastStrResult()
                StrResult.Text = szResult

                bRetVal = lzEvalExpHndlToBool(hExp)
                bRetVal = lzGetLastBoolResult()
                If bRetVal Then BoolResult.Text = "True" Else BoolResult.Text = "False"

                ' This is set even on success, so any message the library left from these
                ' evaluations stays visible.
                ErrMsgBox.Text = lzGetLastErrorText()

                ' delete the exp object
                lzDeleteExp(hExp)
            Else
                ' display the error
                ErrMsgBox.Text = lzGetLastErrorText()
            End If

        End If

    End Sub


    ''' <summary>
    ''' The order of steps matters here. lzInitialize comes first, and the private context is
    ''' created before lzSetContext activates it. The variable, error and operators are defined only
    ''' after VBTest is active.
    ''' </summary>
    Private Sub ElzedDemoMain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim bRetVal As Boolean
        Dim hContext As ULong
        Dim hFuncOp As Integer
        Dim szErr As String
        Dim szOpName As String
        Dim szOpClass As String
        Dim szFirstArg As String
        Dim szRestArgs As String
        Dim szResultType As String
        Dim szExpr As String
        Dim bIsBooleanTrue As Byte
        Dim szErrText As String

        ' initialize elzed 
        szErrText = ""
        bRetVal = lzInitialize(szErrText)

        ' clear all objects currently owned by this thread
        bRetVal = lzClearContext()

        ' allow some more exotic options
        lzSetAllowImpliedMult(False)
        ' Each option is passed as a single UTF-16 character code from AscW.
        lzSetQuoteMark(AscW("2"))
        lzSetRadixMark(AscW("P"))

        ' change the meaning of TRUE and FALSE
        bIsBooleanTrue = lzGetBooleanTrue()
        lzSetBooleanTrue(AscW("N"))
        bIsBooleanTrue = lzGetBooleanTrue()

        ' allow results to be complex numbers
        lzSetAllowComplexResults(True)
        ' Setting the check state and the selected indexes can raise the matching change handlers.
        ' Those handlers pass the control's current text to the library unless IsInitializing is
        ' True.
        AllowComplex.CheckState = System.Windows.Forms.CheckState.Checked

        ' set degrees as the default angles
        lzSetAngleUnit(AscW("D"))
        AngleUnit.SelectedIndex = 0

        ' set rectangular as coordinate format
        lzSetCoordinateFormat(AscW("R"))
        CoordFormat.SelectedIndex = 1

        ' set decimal as output base
        lzSetOutputBase(AscW("D"))
        OutputBase.SelectedIndex = 2

        ' initialize list of test strings
        TestExpression.SelectedIndex = 3

        ' create a private context for me
        szErrText = "VBTest"
        ' The name VBTest is the only link between this context, lzSetContext below, the speed
        ' test's reactivation and lzDestroyPrivateContext on close. All of these strings must
        ' match exactly.
        bRetVal = lzCreatePrivateContext(szErrText)

        ' make my context active
        szErrText = "VBTest"
        hContext = lzSetContext(szErrText, False)

        ' wrap the VB6 address of the variable in a construct
        ' that Elzed can understand 
        APITesting.szTestString.Value = "Holy wazoo, Batman!"
        ' link support by direct reference 
        szErrText = "testString"
        ' The library returns an integer here, and comparing it with zero turns it into a Boolean.
        bRetVal = (lzLinkStrVar(AscW("G"), szErrText, APITesting.szTestString.Value, 255) <> 0)

        ' create some errors for demonstration purposes
        szErrText = "Something wacky this way comes"
        bRetVal = lzDefineError(AscW("C"), 10010, szErrText)

        ' link in the operator and handle error, if any

        szOpName = "MyOperator"
        szOpClass = "prefix"
        szFirstArg = "boolean"
        szRestArgs = "number, string, boolean"
        szResultType = "sin"
        ' In this handler, a positive return from the link and define calls is passed to
        ' HandleError. This is the opposite of lzParseExp, where a positive value is a valid
        ' handle.
        hFuncOp = lzLinkCallbackOp(AscW("G"), szOpName, szOpClass, szFirstArg, szRestArgs, szResultType, New ElzedCallbackDelegate(AddressOf APITesting.MyExtOperator))
        If hFuncOp > 0 Then APITesting.HandleError(hFuncOp)

        szOpName = "MyOtherOp"
        szOpClass = "prefix"
        szFirstArg = "number"
        szRestArgs = "2"
        szResultType = "sin"
        hFuncOp = lzLinkCallbackOp(AscW("G"), szOpName, szOpClass, szFirstArg, szRestArgs, szResultType, New ElzedCallbackDelegate(AddressOf APITesting.MyOtherExtOperator))
        If hFuncOp > 0 Then APITesting.HandleError(hFuncOp)

        ' Registers a third callback operator with the same pattern, passing its arguments inline.
        hFuncOp = lzLinkCallbackOp(AscW("G"), "ExtOperator", "prefix", "string", "string", "sin", New ElzedCallbackDelegate(AddressOf ExtFunctions.myOperator))
        If hFuncOp > 0 Then APITesting.HandleError(hFuncOp)

        szOpName = "xfunc"
        szOpClass = "prefix"
        szFirstArg = "number"
        szRestArgs = "number x, number y"
        szResultType = "sin"
        szExpr = ""
        ' This first call declares xfunc with an empty body, and its return value is overwritten.
        ' Only the result of lzDefineExpOpStr, which supplies the body x^y by name, is checked.
        hFuncOp = lzDefineExpOp(AscW("G"), szOpName, szOpClass, szFirstArg, szRestArgs, szResultType, szExpr)

        hFuncOp = lzDefineExpOpStr(AscW("G"), szOpName, "x^y")
        If hFuncOp > 0 Then APITesting.HandleError(hFuncOp)

        'define "file-based" operator
        szOpName = "yfunc"
        szOpClass = "prefix"
        szFirstArg = "number"
        szRestArgs = "number x, number y"
        szResultType = "sin"
        szExpr = ""
        ' yfunc follows the same two-step pattern. Its body is read by lzReadExpOpStr from the
        ' relative name yfunc.txt, and only that second result is checked.
        hFuncOp = lzReadExpOp(AscW("G"), szOpName, szOpClass, szFirstArg, szRestArgs, szResultType, szExpr)

        szExpr = "yfunc.txt"
        hFuncOp = lzReadExpOpStr(AscW("G"), szOpName, szExpr)
        If hFuncOp > 0 Then APITesting.HandleError(hFuncOp)

    End Sub

    ''' <summary>
    ''' Destroys the context created in Load, using the same name.
    ''' </summary>
    Private Sub ElzedDemoMain_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        Dim bRetVal As Boolean
        Dim szErrText As String

        ' destroy my private context and all objects it contains
        szErrText = "VBTest"
        bRetVal = lzDestroyPrivateContext(szErrText)

    End Sub

    Private Sub OutputBase_SelectedIndexChanged( _
               ByVal eventSender As System.Object, _
                ByVal eventArgs As System.EventArgs) _
                    Handles OutputBase.SelectedIndexChanged

        If Not IsInitializing Then

            Dim szVal As String = OutputBase.Text
            ' The list text is mapped to one-letter codes; any unlisted text falls back to
            ' decimal, the same base Load sets.
            If szVal = "Binary" Then
                lzSetOutputBase(AscW("B"))
            ElseIf szVal = "Octal" Then
                lzSetOutputBase(AscW("O"))
            ElseIf szVal = "Decimal" Then
                lzSetOutputBase(AscW("D"))
            ElseIf szVal = "Duodecimal" Then
                lzSetOutputBase(AscW("T"))
            ElseIf szVal = "Hexadecimal" Then
                lzSetOutputBase(AscW("H"))
            Else
                lzSetOutputBase(AscW("D"))
            End If

        End If

    End Sub


    Private Sub CoordFormat_SelectedIndexChanged( _
           ByVal eventSender As System.Object, _
            ByVal eventArgs As System.EventArgs) _
                Handles CoordFormat.SelectedIndexChanged

        If Not IsInitializing Then

            Dim szVal As String = CoordFormat.Text
            ' Any text other than Rectangular or Polar falls back to rectangular.
            If szVal = "Rectangular" Then
                lzSetCoordinateFormat(AscW("R"))
            ElseIf szVal = "Polar" Then
                lzSetCoordinateFormat(AscW("P"))
            Else
                lzSetCoordinateFormat(AscW("R"))
            End If

        End If


    End Sub

    Private Sub AngleUnit_SelectedIndexChanged( _
           ByVal eventSender As Object, _
            ByVal eventArgs As EventArgs) Handles AngleUnit.SelectedIndexChanged

        If Not IsInitializing Then

            Dim szVal As String = AngleUnit.Text
            ' Any unlisted text falls back to degrees.
            If szVal = "Degrees" Then
                lzSetAngleUnit(AscW("D"))
            ElseIf szVal = "Radians" Then
                lzSetAngleUnit(AscW("R"))
            ElseIf szVal = "Grads" Then
                lzSetAngleUnit(AscW("G"))
            Else
                lzSetAngleUnit(AscW("D"))
            End If

        End If


    End Sub

    ''' <summary>
    ''' Builds a temporary Speed Test context with two numeric variables and times a nested loop of
    ''' evaluations. It updates the MIPS statistics for the chosen expression, then destroys the
    ''' context and makes VBTest active again.
    ''' </summary>
    Private Sub SpeedTest_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SpeedTest.Click

        Dim bRetVal As Boolean
        Dim hContext As ULong
        Dim i As Double
        Dim j As Double
        Dim dLastMIPS As Double
        Dim dLoopStartTime As Single
        Dim hExp As ULong
        Dim hFesterVar As ULong
        Dim hWazooVar As ULong
        Dim iTestExpressionSelection As Integer
        Dim dBaselineElapsedTime As Double
        Dim dLoopElapsedTime As Single
        Dim dEvaluationCount As Double
        Dim szExpr As String
        Dim szErrText As String
        Dim dBaselineTime As Double
        Dim dBaselineEndTime As Double

        Dim dSum As Double

        MIPS.Text = "MIPS"

        ' clear all objects currently owned by this thread
        bRetVal = lzClearContext()

        ' allow invertArrayIndices 
        lzSetInvertArrayIndices(True)

        ' create a private context for me
        szErrText = "Speed Test"
        bRetVal = lzCreatePrivateContext(szErrText)

        ' make my context active
        szErrText = "Speed Test"
        hContext = lzSetContext(szErrText, False)

        i = 0.0
        j = 0.0
        ' Both variables start at 0 and are then set through their handles inside the timed loop.
        hFesterVar = lzCreateNumVar(AscW("G"), "fester", i)
        hWazooVar = lzCreateNumVar(AscW("G"), "wazoo", i)

        ' select an expression to evaluate
        iTestExpressionSelection = TestExpression.SelectedIndex

        ' Indexes 0 to 5 match the six-slot statistic arrays. Any other index, including -1 when
        ' nothing is selected, uses expression 3 and its slot, so the arrays stay in range.
        Select Case TestExpression.SelectedIndex

            Case 0
                szExpr = "fester*2+wazoo*2"
            Case 1
                szExpr = "sin(fester)+sin(wazoo)"
            Case 2
                szExpr = "fester^2+wazoo^2"
            Case 3
                szExpr = "abs(sin(sqrt(fester^2+wazoo^2))*255)"
            Case 4
                szExpr = "abs(sin(sqrt(fester*fester+wazoo*wazoo))*255)"
            Case 5
                szExpr = "(fester^2)+(5*fester)-10"
            Case Else
                szExpr = "abs(sin(sqrt(fester^2+wazoo^2))*255)"
                iTestExpressionSelection = 3
        End Select

        ' update the results

        HighMIPS.Text = CStr(dHighMIPS(iTestExpressionSelection))
        HighMIPS.Text = HighMIPS.Text & " MIPS"

        LowMIPS.Text = CStr(dLowMIPS(iTestExpressionSelection))
        LowMIPS.Text = LowMIPS.Text & " MIPS"

        AvrMIPS.Text = CStr(dAvrMIPS(iTestExpressionSelection))
        AvrMIPS.Text = AvrMIPS.Text & " MIPS"

        ' The range is high minus low, rounded to four places; for example, 2.5 - 1.75 gives 0.75.
        ' The stored statistics are shown before timing starts and are refreshed below if this run
        ' changes them.
        MIPSRange.Text = CStr(System.Math.Round(dHighMIPS(iTestExpressionSelection) - dLowMIPS(iTestExpressionSelection), 4))
        MIPSRange.Text = MIPSRange.Text & " MIPS"

        hExp = lzParseExp(szExpr)

        ' 2000 values of fester times 2000 values of wazoo gives 4,000,000 evaluations. This count
        ' must change if the loop bounds change.
        dEvaluationCount = 4000000
        dSum = 0.0

        If hExp > 0 Then

            ' Timer returns seconds since midnight as a Single, so only the difference between two
            ' readings is used.
            dLoopStartTime = Microsoft.VisualBasic.Timer
            For i = 1.0 To 2000.0
                bRetVal = lzSetNumVarByHandle(hFesterVar, i)
                For j = 1.0 To 2000.0
                    bRetVal = lzSetNumVarByHandle(hWazooVar, j)
                    ' The results are summed and then displayed, so every evaluation's value is
                    ' consumed.
                    dSum = dSum + lzEvalExpHndlToNum(hExp)
                Next j
            Next i
            ' Timer counts seconds, so this holds the elapsed seconds of the loop.
            dLoopElapsedTime = Microsoft.VisualBasic.Timer - dLoopStartTime
            NumResult.Text = CStr(dSum)

            dBaselineElapsedTime = dBaselineEndTime - dBaselineTime
            ' For example, 4,000,000 evaluations in 2.5 seconds gives 4,000,000 / 2.5 / 1,000,000
            ' = 1.6 MIPS.
            dLastMIPS = System.Math.Round(dEvaluationCount / dLoopElapsedTime / 1000000, 4)

            MIPS.Text = CStr(dLastMIPS)
            MIPS.Text = MIPS.Text & " MIPS"
            If dLastMIPS > dHighMIPS(iTestExpressionSelection) Then
                dHighMIPS(iTestExpressionSelection) = dLastMIPS
                HighMIPS.Text = CStr(dHighMIPS(iTestExpressionSelection))
                HighMIPS.Text = HighMIPS.Text & " MIPS"
            End If
            ' A stored 0 marks the first run for this expression, so the first result always
            ' becomes the low.
            If dLastMIPS < dLowMIPS(iTestExpressionSelection) Or _
               dLowMIPS(iTestExpressionSelection) = 0 Then
                dLowMIPS(iTestExpressionSelection) = dLastMIPS
                LowMIPS.Text = CStr(dLowMIPS(iTestExpressionSelection))
                LowMIPS.Text = LowMIPS.Text & " MIPS"
            End If
            ' Each run is averaged with the stored average rather than with all past runs. For
            ' example, 2.0 then 1.0 gives 1.5, and a further 3.0 gives 2.25, so older runs weigh
            ' less each time.
            If dAvrMIPS(iTestExpressionSelection) > 0 Then
                dAvrMIPS(iTestExpressionSelection) = System.Math.Round((dAvrMIPS(iTestExpressionSelection) + dLastMIPS) / 2, 4)
            Else
                dAvrMIPS(iTestExpressionSelection) = dLastMIPS
            End If
            AvrMIPS.Text = CStr(dAvrMIPS(iTestExpressionSelection))
            AvrMIPS.Text = AvrMIPS.Text & " MIPS"
            MIPSRange.Text = CStr(System.Math.Round(dHighMIPS(iTestExpressionSelection) - dLowMIPS(iTestExpressionSelection), 4))
            MIPSRange.Text = MIPSRange.Text & " MIPS"

        End If

        ' destroy my private context and all objects it contains
        szErrText = "Speed Test"
        bRetVal = lzDestroyPrivateContext(szErrText)

        ' make my context active
        szErrText = "VBTest"
        ' Makes the context from Load active again, so later evaluations run with VBTest active.
        hContext = lzSetContext(szErrText, False)

    End Sub

End Class
