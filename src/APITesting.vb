Option Strict Off
Option Explicit On 
Imports Microsoft.VisualBasic.Compatibility
#Region "APITesting Module"
'====================================================================
'Project:    Elzed Basic Demo
'Purpose:    Several functions for testing the ElzedBasicDotNET APIs
'====================================================================
Module APITesting

  'This is a 255 character string that can be used for testing
  Public szTestString As New Compatibility.VB6.FixedLengthString(255)

  Sub ArrayTest()

    Dim dValue As Double            'A real number
    Dim bValue As Boolean           'Boolean value
    Dim bArray(,,,,) As Double      'A 5D real number array
    Dim dComplex As Double          'real component
    Dim dImaginary As Double        'imaginary component
    Dim dRealArray(,) As Double     '2D real array
    Dim dComplexArray(,,,,) As Double  '5D complex array
    Dim dImagArray(,,,,) As Double     'Imaginary component of dComplexArray
    Dim i As Long, x As Long, y As Long, There As Boolean

    ' The ReDim bounds are inclusive, so (3, 4) makes a 4 by 5 array. The rank and sizes passed
    ' when linking must stay 2, 4, 5 to match.
    ReDim dRealArray(3, 4)
    ReDim dComplexArray(4, 5, 6, 7, 8)
    ' The bounds (4..8) give sizes 5, 6, 7, 8 and 9. These must match the sizes passed after the
    ' rank 5 when linking, and dImagArray must keep the same shape as dComplexArray.
    ReDim dImagArray(4, 5, 6, 7, 8)

    '...........................................................................
    'Clear the global context to remove any variables
    ElzedBasicDotNet.lzShowInfoBox()
    ' The global context is cleared before the private context is created and made current. Every
    ' "G" call that follows runs against "API Test".
    There = ElzedBasicDotNet.lzClearContext()

    'Create our private context and make it active
    There = ElzedBasicDotNet.lzCreatePrivateContext("API Test")
    There = ElzedBasicDotNet.lzSetContext("API Test", False)

    'Fill dRealArray with some bogus values, one row at a time
    For x = 0 To 3
      For y = 0 To 4
        ' Each element holds its row plus a tenth of its column. For example x = 2, y = 3 gives
        ' 2.3.
        dRealArray(x, y) = x + y / 10
      Next y
    Next x

    'We want dRealArray to be two dimensional (2,4,5), and we will name
    'the variable "dNumericArray".  Create the array and copy our real
    'numbers into the array index by index
    There = ElzedBasicDotNet.lzLinkNumArray(Asc("G"), "dNumericArray", dRealArray(0, 0), 2, 4, 5, 0, 0, 0, 0)

    'Verify results by checking them from the internal array
    For x = 0 To 3
      For y = 0 To 4
        ' The loop bounds must stay within the 4 by 5 shape given when the array was linked.
        dValue = ElzedBasicDotNet.lzGetNumArrayElement(Asc("G"), "dNumericArray", 2, x, y, 0, 0, 0, 0)
      Next y
    Next x

    'Change one element and test array copy
    There = ElzedBasicDotNet.lzSetNumArrayElement(Asc("G"), "dNumericArray", 88, 2, 2, 3, 0, 0, 0, 0)

    'Now do the five dimensional array
    There = ElzedBasicDotNet.lzLinkComplexArray(Asc("G"), "dComplexArray", _
                dComplexArray(0, 0, 0, 0, 0), dImagArray(0, 0, 0, 0, 0), _
                5, 5, 6, 7, 8, 9, 0)

    'One Complex index value
    dComplexArray(3, 4, 5, 6, 7) = 9.13
    ' The element (3, 4, 5, 6, 7) lies inside every bound above, so these writes stay in range.
    dImagArray(3, 4, 5, 6, 7) = 5.1

    'Retrieve our values from internal arrays
    There = ElzedBasicDotNet.lzGetComplexArrayElement(Asc("G"), "dComplexArray", dImaginary, dComplex, 5, 3, 4, 5, 6, 7, 0)

    'Change some values and test array copy
    There = ElzedBasicDotNet.lzSetRealArrayElement(Asc("G"), "dComplexArray", 36, 5, 3, 4, 5, 6, 7, 0)
    There = ElzedBasicDotNet.lzSetImagArrayElement(Asc("G"), "dComplexArray", 42, 5, 3, 4, 5, 6, 7, 0)
    ' The get calls pass the imaginary output before the real one. Keep that argument order when
    ' editing.
    There = ElzedBasicDotNet.lzGetComplexArrayElement(Asc("G"), "dComplexArray", dImaginary, dComplex, 5, 3, 4, 5, 6, 7, 0)

    'Done - reset the global context
    There = ElzedBasicDotNet.lzDestroyPrivateContext("API Test")
    ' The private context is destroyed before "VBTest" is made the active context again.
    There = ElzedBasicDotNet.lzSetContext("VBTest", False)

  End Sub

  Sub VarTest()

    Dim bValue As Boolean           'Boolean value
    Dim [cType] As Byte               'Data type
    Dim dValue As Double            'A real number
    Dim dValue2 As Double           'A real number
    Dim szStrValue As New Compatibility.VB6.FixedLengthString(1024)
    'Strings must be declared like this!
    Dim szString As String, szReturnString As String
    Dim dComplex As Double          'real component
    Dim dImaginary As Double        'imaginary component
    Dim dRealArray(,) As Double     '2D real array
    Dim dComplexArray(,,) As Double  '2D complex array
    Dim ImagArray(,,) As Double     'Imaginary component of dComplexArray
    Dim dLinkComplex As Double      'Linked complex component real
    Dim dLinkImaginary As Double    'Linked complex component imaginary
    Dim dLinkValue As Double        'Linked value
    Dim vszStrArray(,,) As String
    Dim lResult As Integer, i As Integer, lCount As Integer, There As Boolean

    'Clear the global context to remove any variables
    There = ElzedBasicDotNet.lzClearContext()

    'Set invert array indices so arrays are like FORTRAN
    ElzedBasicDotNet.lzSetInvertArrayIndices(True)

    '...........................................................................
    'Create our private context and make it active
    There = ElzedBasicDotNet.lzCreatePrivateContext("API Test")
    ' This must follow the creation call. The context has to exist before it can be made active.
    There = ElzedBasicDotNet.lzSetContext("API Test", False)

    '...........................................................................
    'Test setting variables.
    dValue = 31.6
    dImaginary = 14.4
    dComplex = 42.7
    ' This buffer of 255 null characters is replaced by the string read back later in this
    ' routine.
    szReturnString = New String(Chr(0), 255)

    'Create some numeric variables and put everything in scope
    There = ElzedBasicDotNet.lzSetNumVar(Asc("G"), "dValue", 123)
    There = ElzedBasicDotNet.lzSetComplexVar(Asc("G"), "dComplex", 456, 789)
    ' These two calls write the real and imaginary parts separately with the same values as the
    ' call above. The variable still ends as 456 + 789i.
    There = ElzedBasicDotNet.lzSetRealVar(Asc("G"), "dComplex", 456)
    There = ElzedBasicDotNet.lzSetImagVar(Asc("G"), "dComplex", 789)
    'Let's create a string too
    There = ElzedBasicDotNet.lzCreateStrVar(Asc("G"), "szString", 256)
    'We need a System.String object to call lzSetStrVar
    Dim StrBuffer As String = "Mithril"
    There = ElzedBasicDotNet.lzSetStrVar(Asc("G"), "szString", StrBuffer)

    '...........................................................................
    'Test retrieving variables - can now use trailing type character
    dValue2 = ElzedBasicDotNet.lzGetNumVarValue(Asc("G"), "dValue")
    ' The same locals used to seed test values are reused as output arguments here.
    There = ElzedBasicDotNet.lzGetComplexVarValue(Asc("G"), "dComplex", dImaginary, dComplex)

    szReturnString = ElzedBasicDotNet.lzGetStrVarValue(Asc("G"), "szString")
    ' Once dValue is deleted, looking it up again is expected to fail.
    i = ElzedBasicDotNet.lzDeleteVar(Asc("G"), "dValue")

    'Now try that again -should get property not found exception
    dValue2 = ElzedBasicDotNet.lzGetNumVarValue(Asc("G"), "dValue")

    '...........................................................................
    'Create some variables to link to VB
    dLinkValue = 731.6
    dLinkImaginary = 814.4
    dLinkComplex = 942.7
    ' The imaginary part is passed before the real part, in the same order as the get calls.
    There = ElzedBasicDotNet.lzLinkComplexVar(Asc("G"), "dLinkComplex", dLinkImaginary, dLinkComplex)

    'Change the variable and then see if VB gets the new value
    There = ElzedBasicDotNet.lzSetComplexVar(Asc("G"), "dLinkComplex", 456.7, 789.1)
    ' The link is made before the set that follows, so that set shows whether VB sees the change.
    There = ElzedBasicDotNet.lzLinkNumVar(Asc("G"), "dLinkValue", dLinkValue)
    There = ElzedBasicDotNet.lzSetNumVar(Asc("G"), "dLinkValue", 432.1)

    '...........................................................................
    'Test dynamic string callbacks to GetStrVar()
    szStrValue.Value = "Holy wazoo, Batman!"
    There = ElzedBasicDotNet.lzLinkStrVar(Asc("G"), "szLinkString", szStrValue.Value, 1024)

    '...........................................................................
    'Test creating arrays

    'FYI - we do not need to verify the type as it is known a priori
    'for each function

    'Create a real array with a total of 16 rows and columns,
    'and don't set anything explicitly
    There = ElzedBasicDotNet.lzCreateNumArray(Asc("G"), "dRealArray", 2, 4, 4, 0, 0, 0, 0)

    'Explicitly set one value
    There = ElzedBasicDotNet.lzSetNumArrayElement(Asc("G"), "dRealArray", 1.2, 2, 2, 3, 0, 0, 0, 0)

    'Verify results
    dImaginary = ElzedBasicDotNet.lzGetNumArrayElement(Asc("G"), "dRealArray", 2, 1, 1, 0, 0, 0, 0)
    ' Element (2, 3) is the one set to 1.2 above. Element (1, 1) read first was never set
    ' explicitly.
    dImaginary = ElzedBasicDotNet.lzGetNumArrayElement(Asc("G"), "dRealArray", 2, 2, 3, 0, 0, 0, 0)

    'Now create a complex array
    There = ElzedBasicDotNet.lzCreateComplexArray(Asc("G"), "dComplexArray", 2, 4, 4, 0, 0, 0, 0)

    'Set an element
    There = ElzedBasicDotNet.lzSetComplexArrayElement(Asc("G"), "dComplexArray", 2.0, 1.2, 2, 2, 3, 0, 0, 0, 0)

    'Verify
    There = ElzedBasicDotNet.lzGetComplexArrayElement(Asc("G"), "dComplexArray", dImaginary, dComplex, 2, 1, 1, 0, 0, 0, 0)
    ' As with the real array, (2, 3) was set and (1, 1) was not.
    There = ElzedBasicDotNet.lzGetComplexArrayElement(Asc("G"), "dComplexArray", dImaginary, dComplex, 2, 2, 3, 0, 0, 0, 0)

    'Lastly create a string array
    There = ElzedBasicDotNet.lzCreateStrArray(Asc("G"), "szStrArray", 128, 2, 16, 16, 0, 0, 0, 0)

    '...........................................................................
    'Test internal type functions
    bValue = ElzedBasicDotNet.lzIsVar(Asc("G"), "szStrArray") <> 0
    bValue = ElzedBasicDotNet.lzIsOp(Asc("G"), "szStrArray") <> 0
    bValue = ElzedBasicDotNet.lzIsSymbol(Asc("G"), "szStrArray") <> 0


    '...........................................................................
    'Test variable type function
    [cType] = ElzedBasicDotNet.lzGetVarType(Asc("G"), "szStrArray")

    'Test binding to a string
    There = ElzedBasicDotNet.lzSetStrArrayElement(Asc("G"), "szStrArray", "Get the super sauce, Fred!", 2, 3, 4, 0, 0, 0, 0)
    ' Indices (3, 4) fall inside the 16 by 16 array created above.
    szString = ElzedBasicDotNet.lzGetStrArrayElement(Asc("G"), "szStrArray", 2, 3, 4, 0, 0, 0, 0)

    'Look at the Locals window, dLinkComplex and szLinkString should
    'now be bound variables
    bValue = ElzedBasicDotNet.lzIsVar(Asc("G"), "szLinkString") <> 0
    [cType] = ElzedBasicDotNet.lzGetVarType(Asc("G"), "szLinkString")
    bValue = ElzedBasicDotNet.lzIsVar(Asc("G"), "dLinkComplex") <> 0
    [cType] = ElzedBasicDotNet.lzGetVarType(Asc("G"), "dLinkComplex")

    'Test the lzEvalExpStrToStr convenience function
    szString = ElzedBasicDotNet.lzEvalExpStrToStr("szLinkString")

    'Test string conversions
    szString = szStrValue.Value

    'Done - reset the global context
    There = ElzedBasicDotNet.lzDestroyPrivateContext("API Test")
    ' Same teardown order as in ArrayTest: destroy "API Test", then switch to "VBTest".
    There = ElzedBasicDotNet.lzSetContext("VBTest", False)

  End Sub

  '...........................................................................
  Public Sub HandleError(ByRef lErrorNumber As Integer)

    Dim szErrText As String
    Dim lErrorID As Integer

    'Get the error information
    szErrText = ElzedBasicDotNet.lzGetLastErrorText()
    ' The text and the ID are read together after the failing call.
    lErrorID = ElzedBasicDotNet.lzGetLastErrorID()

    MsgBox(szErrText)

  End Sub

  'Description: Our little intuitive interface for evaluation

  Public Function MyExtOperator(ByVal lLinkID As Integer) As Integer

    Dim OMask As Byte, OMask2 As Integer, dR As Double, szR As String, bR As Boolean
    Dim MySig As String, ParmCount As Integer

    '...........................................................................
    'This is the simplest of our little examples, and really kinda stupid.
    'This function takes three parameters, a numeric (dAnswer), a string
    'value (szName), and a boolean value (bTrueOrFalse). The operator logically
    'returns either TRUE or FALSE depending on the boolean parameter.

    'Get our signature and the parameter count
    MySig = ElzedBasicDotNet.lzGetParmSig(lLinkID)
    ' The count and signature come from the same link ID the interpreter passed in.
    ParmCount = ElzedBasicDotNet.lzGetParmCount(lLinkID)

    'Test cross-context parameter access
    OMask = ElzedBasicDotNet.lzGetParmType(lLinkID, 0)
    OMask = ElzedBasicDotNet.lzGetParmType(lLinkID, 1)
    OMask = ElzedBasicDotNet.lzGetParmType(lLinkID, 2)

    ' Positions 0, 1 and 2 are read as number, string and boolean, matching the three parameters
    ' described above.
    dR = ElzedBasicDotNet.lzGetNumParm(lLinkID, 0)
    szR = ElzedBasicDotNet.lzGetStrParm(lLinkID, 1)
    ' Any nonzero value counts as true.
    bR = ElzedBasicDotNet.lzGetBoolParm(lLinkID, 2) <> 0

    If bR = True Then
      ' True is reported to the interpreter as 255 and false as 0.
      OMask2 = ElzedBasicDotNet.lzSetBoolResult(lLinkID, 255)
    Else
      OMask2 = ElzedBasicDotNet.lzSetBoolResult(lLinkID, 0)
    End If

    'If we return a non-zero value we are saying to the
    'interpreter that there was an error here

    MyExtOperator = 0 'Set to zero if nothing to report

  End Function

  'Description: In this operator, we test multiple parameters. This is a
  'reimplementation of the Sum function, but with a more convoluted and obscure purpose.
  Public Function MyOtherExtOperator(ByVal lLinkID As Integer) As Integer

    Dim Mask As Byte, dValue As Double, dNewValue As Double, i As Integer, MySig As String, ElCount As Integer
    Dim lResult As Integer

    'Test a multiple parameter function like Sum()
    dValue = 0

    'Get our parameter information (signature,count,types)
    MySig = ElzedBasicDotNet.lzGetParmSig(lLinkID)
    ElCount = ElzedBasicDotNet.lzGetParmCount(lLinkID)

    ' With no parameters the loop does not run and the result is 0. Two qualifying parameters 1.5
    ' and 2 give 3.5.
    For i = 0 To ElCount - 1
      Mask = ElzedBasicDotNet.lzGetParmType(lLinkID, i)
      ' Only parameters whose type code is kTypeNum are added; any other parameter is skipped
      ' without error, so the sum covers just those.
      If Mask = ElzedBasicDotNet.kTypeNum Then
        dNewValue = ElzedBasicDotNet.lzGetNumParm(lLinkID, i)
        dValue = dValue + dNewValue
      End If
    Next

    ' The operator returns 0 whatever this call reports back in lResult.
    lResult = ElzedBasicDotNet.lzSetNumResult(lLinkID, dValue)

    MyOtherExtOperator = 0 'Set to zero if nothing to report

  End Function


End Module
'............................................................................
#End Region
