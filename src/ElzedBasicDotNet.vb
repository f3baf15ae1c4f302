''' <summary>
''' Binds VB.NET code to a native expression-evaluation library through Declare statements against
''' elzed.dll, and supplies the Byte and String code constants those bindings take and return. The
''' Declares carry no Ansi, Unicode or Auto keyword, so VB.NET marshals every String argument and
''' String result as ANSI text. Callers pass scope codes, names and values in, and get back Byte
''' status or type codes, Double results, String text, or ULong handles that the ByHandle variants
''' accept in place of a scope and name. Expression text can be evaluated directly, or parsed once
''' to a ULong handle, evaluated any number of times, and then passed to lzDeleteExp. Operators
''' written in managed code are reached through ElzedCallbackDelegate, which receives one Integer
''' and returns one.
''' </summary>
Module ElzedBasicDotNet
''' <summary>
''' Windows counts milliseconds since system start as an unsigned 32-bit value that wraps after
''' about 49.7 days. Read here as a signed Integer, the value passes Integer.MaxValue after about
''' 24.8 days and then appears negative, so elapsed time is safest taken as the difference of two
''' readings.
''' </summary>
Public Declare Function GetTickCount Lib "kernel32" () As Integer ' System GetTickCount
''' <summary>
''' A delegate instance handed to native code must stay referenced from managed code for as long as
''' the library may call it; otherwise the garbage collector can reclaim it while the native side
''' still holds its pointer.
''' </summary>
Public Delegate Function ElzedCallbackDelegate(ByVal lLinkID As Integer) As Integer
''' <summary>
''' Alias binds the VB name to a differently named export, here the one ending in B. Later Declares
''' that return String use the same pattern, so renaming an Alias changes which entry point is
''' called.
''' </summary>
Public Declare Function lzAnnotateExp Lib "elzed.dll" Alias "lzAnnotateExpB" (ByVal szExpression As String) As String
''' <summary>
''' Takes a ULong expression handle of the type lzParseExp returns, instead of expression text as
''' lzAnnotateExp does.
''' </summary>
Public Declare Function lzAnnotateParsedExp Lib "elzed.dll" Alias "lzAnnotateParsedExpB" (ByVal hExpression As ULong) As String
Public Declare Function lzCheckExp Lib "elzed.dll" Alias "lzCheckExpB" (ByVal hExpression As ULong) As String
Public Declare Function lzClearContext Lib "elzed.dll" () As Byte
Public Declare Function lzClearErrorCallback Lib "elzed.dll" () As Byte
Public Declare Sub lzClearLastError Lib "elzed.dll" ()
''' <summary>
''' In a Declare, a Boolean parameter is marshaled by default as a 4-byte Win32 BOOL, while most
''' getters in this module return Byte. Code that reads a value back must therefore test a Byte, not
''' a Boolean.
''' </summary>
Public Declare Function lzCreateBoolVar Lib "elzed.dll" (ByVal cScope As Byte, ByVal szVariableName As String, ByVal bVariableValue As Boolean) As ULong
''' <summary>
''' The declaration always has six dimension slots after lDimensions, so every call supplies six
''' Integer sizes even for a one-dimensional array. The same shape repeats in every array function
''' below.
''' </summary>
Public Declare Function lzCreateComplexArray Lib "elzed.dll" (ByVal cScope As Byte, ByVal szVariableName As String, ByVal lDimensions As Integer, ByVal lDim1 As Integer, ByVal lDim2 As Integer, ByVal lDim3 As Integer, ByVal lDim4 As Integer, ByVal lDim5 As Integer, ByVal lDim6 As Integer) As ULong
Public Declare Function lzCreateComplexVar Lib "elzed.dll" (ByVal cScope As Byte, ByVal szVariableName As String, ByVal dRealPart As Double, ByVal dImagPart As Double) As ULong
Public Declare Function lzCreateNumArray Lib "elzed.dll" (ByVal cScope As Byte, ByVal szVariableName As String, ByVal lDimensions As Integer, ByVal lDim1 As Integer, ByVal lDim2 As Integer, ByVal lDim3 As Integer, ByVal lDim4 As Integer, ByVal lDim5 As Integer, ByVal lDim6 As Integer) As ULong
Public Declare Function lzCreateNumVar Lib "elzed.dll" (ByVal cScope As Byte, ByVal szVariableName As String, ByVal dVariableValue As Double) As ULong
''' <summary>
''' Returns a Byte status, while lzCreatePublicContext on the next line returns a ULong, the same
''' type lzGetContextHandle returns.
''' </summary>
Public Declare Function lzCreatePrivateContext Lib "elzed.dll" (ByVal szContextName As String) As Byte
Public Declare Function lzCreatePublicContext Lib "elzed.dll" (ByVal szContextName As String) As ULong
''' <summary>
''' lStringSize comes before lDimensions here. Passing arguments positionally in the numeric array
''' order would shift every dimension by one slot.
''' </summary>
Public Declare Function lzCreateStrArray Lib "elzed.dll" (ByVal cScope As Byte, ByVal szVariableName As String, ByVal lStringSize As Integer, ByVal lDimensions As Integer, ByVal lDim1 As Integer, ByVal lDim2 As Integer, ByVal lDim3 As Integer, ByVal lDim4 As Integer, ByVal lDim5 As Integer, ByVal lDim6 As Integer) As ULong
Public Declare Function lzCreateStrVar Lib "elzed.dll" (ByVal cScope As Byte, ByVal szVariableName As String, ByVal lStringSize As Integer) As ULong
Public Declare Function lzDefineError Lib "elzed.dll" (ByVal cScope As Byte, ByVal lErrorID As Integer, ByVal szErrorText As String) As Boolean
''' <summary>
''' The operator type, return type, parameter list and precedence are all passed as text. The kOp
''' constants at the end of the module are String values that fit szOperatorType.
''' </summary>
Public Declare Function lzDefineExpOp Lib "elzed.dll" (ByVal cScope As Byte, ByVal szOperatorName As String, ByVal szOperatorType As String, ByVal szReturnType As String, ByVal szParmList As String, ByVal szPrecedenceOp As String, ByVal szExpression As String) As Integer
Public Declare Function lzDefineExpOpStr Lib "elzed.dll" (ByVal cScope As Byte, ByVal szOperatorName As String, ByVal szExpression As String) As Integer
''' <summary>
''' Declared as a Sub, so nothing reports whether the handle was valid. The same ULong must not be
''' used with the handle functions after this call.
''' </summary>
Public Declare Sub lzDeleteExp Lib "elzed.dll" (ByVal hExpression As ULong)
Public Declare Function lzDeleteOp Lib "elzed.dll" (ByVal cScope As Byte, ByVal szOperatorName As String) As Integer
Public Declare Function lzDeleteVar Lib "elzed.dll" (ByVal cScope As Byte, ByVal szVariableName As String) As Integer
Public Declare Function lzDestroyPrivateContext Lib "elzed.dll" (ByVal szContextName As String) As Byte
Public Declare Function lzDestroyPublicContext Lib "elzed.dll" (ByVal szContextName As String) As Byte
''' <summary>
''' The handle evaluators share one ULong expression handle. The variants differ only in how the
''' result comes back: a Byte status, a Byte truth code, a Double pair, a Double, or String text.
''' </summary>
Public Declare Function lzEvalExpHndl Lib "elzed.dll" (ByVal hExpression As ULong) As Byte
Public Declare Function lzEvalExpHndlToBool Lib "elzed.dll" (ByVal hExpression As ULong) As Byte
''' <summary>
''' The return value is one part of the complex result, and the ByRef Double receives the other. A
''' caller needs a writable Double variable to get both parts.
''' </summary>
Public Declare Function lzEvalExpHndlToComp Lib "elzed.dll" (ByVal hExpression As ULong, ByRef dpImagPart As Double) As Double
Public Declare Function lzEvalExpHndlToNum Lib "elzed.dll" (ByVal hExpression As ULong) As Double
Public Declare Function lzEvalExpHndlToStr Lib "elzed.dll" Alias "lzEvalExpHndlToStrB" (ByVal hExpression As ULong) As String
''' <summary>
''' These mirror the handle evaluators above but take expression text directly, so no handle is
''' created and there is nothing to release afterwards.
''' </summary>
Public Declare Function lzEvalExpStr Lib "elzed.dll" (ByVal szExpression As String) As Byte
Public Declare Function lzEvalExpStrToBool Lib "elzed.dll" (ByVal szExpression As String) As Byte
Public Declare Function lzEvalExpStrToComp Lib "elzed.dll" (ByVal szExpression As String, ByRef dpImagPart As Double) As Double
Public Declare Function lzEvalExpStrToNum Lib "elzed.dll" (ByVal szExpression As String) As Double
Public Declare Function lzEvalExpStrToStr Lib "elzed.dll" Alias "lzEvalExpStrToStrB" (ByVal szExpression As String) As String
''' <summary>
''' Every settings getter returns a Byte, even where the matching setter takes a Boolean. A caller
''' comparing results must account for that difference in types.
''' </summary>
Public Declare Function lzGetAllowComplexResults Lib "elzed.dll" () As Byte
Public Declare Function lzGetAllowImpliedMult Lib "elzed.dll" () As Byte
Public Declare Function lzGetAngleUnit Lib "elzed.dll" () As Byte
Public Declare Function lzGetBooleanTrue Lib "elzed.dll" () As Byte
''' <summary>
''' The parameter readers take a ULong operator handle plus an Integer position. lzGetParmCount and
''' lzGetParmType further down return the count of positions and a Byte code for each.
''' </summary>
Public Declare Function lzGetBoolParm Lib "elzed.dll" (ByVal hExOpUID As ULong, ByVal lParmIndex As Integer) As Byte
Public Declare Function lzGetBoolVarValue Lib "elzed.dll" (ByVal cScope As Byte, ByVal szVariableName As String) As Byte
Public Declare Function lzGetBoolVarValueByHandle Lib "elzed.dll" (ByVal hVariableHandle As ULong) As Byte
''' <summary>
''' Both complex parts come back through the ByRef Doubles, and the Byte return carries only status.
''' </summary>
Public Declare Function lzGetComplexArrayElement Lib "elzed.dll" (ByVal cScope As Byte, ByVal szVariableName As String, ByRef dpRealValue As Double, ByRef dpImagValue As Double, ByVal lDimensions As Integer, ByVal lDim1 As Integer, ByVal lDim2 As Integer, ByVal lDim3 As Integer, ByVal lDim4 As Integer, ByVal lDim5 As Integer, ByVal lDim6 As Integer) As Byte
Public Declare Function lzGetComplexArrayElementByHandle Lib "elzed.dll" (ByVal hVariableHandle As ULong, ByRef dpRealValue As Double, ByRef dpImagValue As Double, ByVal lDimensions As Integer, ByVal lDim1 As Integer, ByVal lDim2 As Integer, ByVal lDim3 As Integer, ByVal lDim4 As Integer, ByVal lDim5 As Integer, ByVal lDim6 As Integer) As Byte
Public Declare Function lzGetComplexVarValue Lib "elzed.dll" (ByVal cScope As Byte, ByVal szVariableName As String, ByRef dpRealPart As Double, ByRef dpImagPart As Double) As Byte
Public Declare Function lzGetComplexVarValueByHandle Lib "elzed.dll" (ByVal hVariableHandle As ULong, ByRef dpRealPart As Double, ByRef dpImagPart As Double) As Byte
Public Declare Function lzGetContextHandle Lib "elzed.dll" (ByVal szContextName As String) As ULong
Public Declare Function lzGetContextName Lib "elzed.dll" Alias "lzGetContextNameB" (ByVal hExOpUID As ULong) As String
Public Declare Function lzGetCoordinateFormat Lib "elzed.dll" () As Byte
Public Declare Function lzGetCurrentContextHandle Lib "elzed.dll" () As ULong
Public Declare Function lzGetCurrentContextName Lib "elzed.dll" Alias "lzGetCurrentContextNameB" () As String
Public Declare Function lzGetDefaultVariableScope Lib "elzed.dll" () As Byte
Public Declare Function lzGetErrorText Lib "elzed.dll" Alias "lzGetErrorTextB" (ByVal lErrorID As Integer) As String
Public Declare Function lzGetForceComplexResults Lib "elzed.dll" () As Byte
''' <summary>
''' Returns an Integer, the same type as kDefaultPrecisionLimit, so that constant can be passed back
''' to lzSetFormattedResultPrecisionLimit unchanged.
''' </summary>
Public Declare Function lzGetFormattedResultPrecisionLimit Lib "elzed.dll" () As Integer
Public Declare Function lzGetImagParm Lib "elzed.dll" (ByVal hExOpUID As ULong, ByVal lParmIndex As Integer) As Double
Public Declare Function lzGetInvertArrayIndices Lib "elzed.dll" () As Byte
''' <summary>
''' The lzGetLast family reads results again after an evaluation without re-evaluating.
''' lzGetLastResultType returns a Byte that can be compared with the kType constants.
''' </summary>
Public Declare Function lzGetLastBoolResult Lib "elzed.dll" () As Byte
''' <summary>
''' The error ID is an Integer, the same type lzGetErrorText accepts, so the text for any ID can be
''' looked up later.
''' </summary>
Public Declare Function lzGetLastErrorID Lib "elzed.dll" () As Integer
Public Declare Function lzGetLastErrorText Lib "elzed.dll" Alias "lzGetLastErrorTextB" () As String
Public Declare Function lzGetLastImagResult Lib "elzed.dll" () As Double
Public Declare Function lzGetLastNumResult Lib "elzed.dll" () As Double
Public Declare Function lzGetLastParseIndex Lib "elzed.dll" () As Integer
Public Declare Function lzGetLastRealResult Lib "elzed.dll" () As Double
Public Declare Function lzGetLastResultType Lib "elzed.dll" () As Byte
Public Declare Function lzGetLastStrResult Lib "elzed.dll" Alias "lzGetLastStrResultB" () As String
Public Declare Function lzGetNumArrayElement Lib "elzed.dll" (ByVal cScope As Byte, ByVal szVariableName As String, ByVal lDimensions As Integer, ByVal lDim1 As Integer, ByVal lDim2 As Integer, ByVal lDim3 As Integer, ByVal lDim4 As Integer, ByVal lDim5 As Integer, ByVal lDim6 As Integer) As Double
Public Declare Function lzGetNumArrayElementByHandle Lib "elzed.dll" (ByVal hVariableHandle As ULong, ByVal lDimensions As Integer, ByVal lDim1 As Integer, ByVal lDim2 As Integer, ByVal lDim3 As Integer, ByVal lDim4 As Integer, ByVal lDim5 As Integer, ByVal lDim6 As Integer) As Double
Public Declare Function lzGetNumParm Lib "elzed.dll" (ByVal hExOpUID As ULong, ByVal lParmIndex As Integer) As Double
Public Declare Function lzGetNumVarValue Lib "elzed.dll" (ByVal cScope As Byte, ByVal szVariableName As String) As Double
Public Declare Function lzGetNumVarValueByHandle Lib "elzed.dll" (ByVal hVariableHandle As ULong) As Double
Public Declare Function lzGetOutputBase Lib "elzed.dll" () As Byte
Public Declare Function lzGetParmCount Lib "elzed.dll" (ByVal hExOpUID As ULong) As Integer
Public Declare Function lzGetParmSig Lib "elzed.dll" Alias "lzGetParmSigB" (ByVal hExOpUID As ULong) As String
Public Declare Function lzGetParmType Lib "elzed.dll" (ByVal hExOpUID As ULong, ByVal lParmIndex As Integer) As Byte
Public Declare Function lzGetQuoteMark Lib "elzed.dll" () As Byte
Public Declare Function lzGetRadixMark Lib "elzed.dll" () As Byte
Public Declare Function lzGetRealParm Lib "elzed.dll" (ByVal hExOpUID As ULong, ByVal lParmIndex As Integer) As Double
Public Declare Function lzGetStrArrayElement Lib "elzed.dll" Alias "lzGetStrArrayElementB" (ByVal cScope As Byte, ByVal szVariableName As String, ByVal lDimensions As Integer, ByVal lDim1 As Integer, ByVal lDim2 As Integer, ByVal lDim3 As Integer, ByVal lDim4 As Integer, ByVal lDim5 As Integer, ByVal lDim6 As Integer) As String
Public Declare Function lzGetStrArrayElementByHandle Lib "elzed.dll" Alias "lzGetStrArrayElementByHandleB" (ByVal hVariableHandle As ULong, ByVal lDimensions As Integer, ByVal lDim1 As Integer, ByVal lDim2 As Integer, ByVal lDim3 As Integer, ByVal lDim4 As Integer, ByVal lDim5 As Integer, ByVal lDim6 As Integer) As String
Public Declare Function lzGetStrParm Lib "elzed.dll" Alias "lzGetStrParmB" (ByVal hExOpUID As ULong, ByVal lParmIndex As Integer) As String
Public Declare Function lzGetStrVarValue Lib "elzed.dll" Alias "lzGetStrVarValueB" (ByVal cScope As Byte, ByVal szVariableName As String) As String
Public Declare Function lzGetStrVarValueByHandle Lib "elzed.dll" Alias "lzGetStrVarValueByHandleB" (ByVal hVariableHandle As ULong) As String
''' <summary>
''' Returns a ULong handle that the ByHandle variants accept, so repeated access skips passing the
''' scope and name each time.
''' </summary>
Public Declare Function lzGetVarHandle Lib "elzed.dll" (ByVal cScope As Byte, ByVal szVariableName As String) As ULong
''' <summary>
''' Returns a Byte that can be compared with kTypeComp, kTypeNum, kTypeStr, kTypeBool or kTypeNone.
''' </summary>
Public Declare Function lzGetVarType Lib "elzed.dll" (ByVal cScope As Byte, ByVal szVariableName As String) As Byte
Public Declare Function lzGetVarTypeByHandle Lib "elzed.dll" (ByVal hVariableHandle As ULong) As Byte
''' <summary>
''' The key is passed as ANSI text, and the result is a Byte status.
''' </summary>
Public Declare Function lzInitialize Lib "elzed.dll" (ByVal LicenseKey As String) As Byte
Public Declare Function lzIsArray Lib "elzed.dll" (ByVal cScope As Byte, ByVal szArrayName As String) As Byte
Public Declare Function lzIsArrayHandle Lib "elzed.dll" (ByVal hVariableHandle As ULong) As Byte
Public Declare Function lzIsOp Lib "elzed.dll" (ByVal cScope As Byte, ByVal szOperatorName As String) As Byte
Public Declare Function lzIsSymbol Lib "elzed.dll" (ByVal cScope As Byte, ByVal szSymbolName As String) As Byte
Public Declare Function lzIsVar Lib "elzed.dll" (ByVal cScope As Byte, ByVal szVariableName As String) As Byte
Public Declare Function lzIsVarHandle Lib "elzed.dll" (ByVal hVariableHandle As ULong) As Byte
''' <summary>
''' The last parameter is typed as ElzedCallbackDelegate, so the marshaller passes a native function
''' pointer for the delegate. The instance must outlive every evaluation that can reach the
''' operator.
''' </summary>
Public Declare Function lzLinkCallbackOp Lib "elzed.dll" (ByVal cScope As Byte, ByVal szOperatorName As String, ByVal szOperatorType As String, ByVal szReturnType As String, ByVal szParmList As String, ByVal szPrecedenceOp As String, ByVal pOpFunction As ElzedCallbackDelegate) As Integer
''' <summary>
''' The ByRef Double parameters pass the address of the caller's Double for the duration of the
''' call. With an array's first element, the marshaller passes that element's address.
''' </summary>
Public Declare Function lzLinkComplexArray Lib "elzed.dll" (ByVal cScope As Byte, ByVal szVariableName As String, ByRef dpRealPart As Double, ByRef dpImagPart As Double, ByVal lDimensions As Integer, ByVal lDim1 As Integer, ByVal lDim2 As Integer, ByVal lDim3 As Integer, ByVal lDim4 As Integer, ByVal lDim5 As Integer, ByVal lDim6 As Integer) As Byte
Public Declare Function lzLinkComplexVar Lib "elzed.dll" (ByVal cScope As Byte, ByVal szVariableName As String, ByRef dpRealPart As Double, ByRef dpImagPart As Double) As Byte
Public Declare Function lzLinkNumArray Lib "elzed.dll" (ByVal cScope As Byte, ByVal szVariableName As String, ByRef dpVariable As Double, ByVal lDimensions As Integer, ByVal lDim1 As Integer, ByVal lDim2 As Integer, ByVal lDim3 As Integer, ByVal lDim4 As Integer, ByVal lDim5 As Integer, ByVal lDim6 As Integer) As Byte
Public Declare Function lzLinkNumVar Lib "elzed.dll" (ByVal cScope As Byte, ByVal szVariableName As String, ByRef dpVariable As Double) As Byte
''' <summary>
''' String variables are linked by passing the buffer together with its size in lStringSize.
''' </summary>
Public Declare Function lzLinkStrArray Lib "elzed.dll" (ByVal cScope As Byte, ByVal szVariableName As String, ByVal szVariable As String, ByVal lStringSize As Integer, ByVal lDimensions As Integer, ByVal lDim1 As Integer, ByVal lDim2 As Integer, ByVal lDim3 As Integer, ByVal lDim4 As Integer, ByVal lDim5 As Integer, ByVal lDim6 As Integer) As Byte
Public Declare Function lzLinkStrVar Lib "elzed.dll" (ByVal cScope As Byte, ByVal szVariableName As String, ByVal szVariable As String, ByVal lStringSize As Integer) As Byte
Public Declare Function lzLockContext Lib "elzed.dll" () As Byte
''' <summary>
''' Returns the ULong handle that the handle evaluators, lzCheckExp, lzAnnotateParsedExp and
''' lzRevertParsedExp accept, and that lzDeleteExp takes last.
''' </summary>
Public Declare Function lzParseExp Lib "elzed.dll" (ByVal szExpression As String) As ULong
Public Declare Function lzReadExpOp Lib "elzed.dll" (ByVal cScope As Byte, ByVal szOperatorName As String, ByVal szOperatorType As String, ByVal szReturnType As String, ByVal szParmList As String, ByVal szPrecedenceOp As String, ByVal szFilePathName As String) As Integer
Public Declare Function lzReadExpOpStr Lib "elzed.dll" (ByVal cScope As Byte, ByVal szOperatorName As String, ByVal szFilePathName As String) As Integer
Public Declare Function lzRelease Lib "elzed.dll" () As Byte
Public Declare Function lzReleaseContext Lib "elzed.dll" () As Byte
Public Declare Function lzReset Lib "elzed.dll" () As Byte
Public Declare Function lzResetDefaultContext Lib "elzed.dll" () As Byte
Public Declare Function lzRevertParsedExp Lib "elzed.dll" Alias "lzRevertParsedExpB" (ByVal hExpression As ULong) As String
''' <summary>
''' The settings setters are Subs and return nothing. The matching getters are the only way to
''' confirm a change.
''' </summary>
Public Declare Sub lzSetAllowComplexResults Lib "elzed.dll" (ByVal bAllowComplexResults As Boolean)
Public Declare Sub lzSetAllowImpliedMult Lib "elzed.dll" (ByVal bAllowImpliedMult As Boolean)
Public Declare Sub lzSetAngleUnit Lib "elzed.dll" (ByVal cAngleUnitCode As Byte)
Public Declare Sub lzSetBooleanTrue Lib "elzed.dll" (ByVal cBooleanTrueCode As Byte)
''' <summary>
''' bBoolResult is a Byte here, while the variable setters take a Boolean. The kind of value passed
''' differs between the two groups.
''' </summary>
Public Declare Function lzSetBoolResult Lib "elzed.dll" (ByVal hExOpUID As ULong, ByVal bBoolResult As Byte) As Integer
Public Declare Function lzSetBoolVar Lib "elzed.dll" (ByVal cScope As Byte, ByVal szVariableName As String, ByVal bVariableValue As Boolean) As Byte
Public Declare Function lzSetBoolVarByHandle Lib "elzed.dll" (ByVal hVariableHandle As ULong, ByVal bVariableValue As Boolean) As Byte
Public Declare Function lzSetComplexArrayElement Lib "elzed.dll" (ByVal cScope As Byte, ByVal szVariableName As String, ByVal dRealValue As Double, ByVal dImagValue As Double, ByVal lDimensions As Integer, ByVal lDim1 As Integer, ByVal lDim2 As Integer, ByVal lDim3 As Integer, ByVal lDim4 As Integer, ByVal lDim5 As Integer, ByVal lDim6 As Integer) As Byte
Public Declare Function lzSetComplexArrayElementByHandle Lib "elzed.dll" (ByVal hVariableHandle As ULong, ByVal dRealValue As Double, ByVal dImagValue As Double, ByVal lDimensions As Integer, ByVal lDim1 As Integer, ByVal lDim2 As Integer, ByVal lDim3 As Integer, ByVal lDim4 As Integer, ByVal lDim5 As Integer, ByVal lDim6 As Integer) As Byte
Public Declare Function lzSetComplexVar Lib "elzed.dll" (ByVal cScope As Byte, ByVal szVariableName As String, ByVal dRealPart As Double, ByVal dImagPart As Double) As Byte
Public Declare Function lzSetComplexVarByHandle Lib "elzed.dll" (ByVal hVariableHandle As ULong, ByVal dRealPart As Double, ByVal dImagPart As Double) As Byte
''' <summary>
''' Takes a Boolean lock flag, marshaled as a 4-byte BOOL, and returns an Integer rather than the
''' Byte most context functions return.
''' </summary>
Public Declare Function lzSetContext Lib "elzed.dll" (ByVal szContextName As String, ByVal bLockContext As Boolean) As Integer
Public Declare Sub lzSetCoordinateFormat Lib "elzed.dll" (ByVal cCoordinateFormatCode As Byte)
Public Declare Function lzSetDefaultContext Lib "elzed.dll" (ByVal szContextName As String) As Byte
Public Declare Sub lzSetDefaultVariableScope Lib "elzed.dll" (ByVal cScope As Byte)
''' <summary>
''' The callback is passed as a plain Integer, unlike lzLinkCallbackOp, which takes a typed
''' delegate.
''' </summary>
Public Declare Function lzSetErrorCallback Lib "elzed.dll" (ByVal pErrorCallback As Integer) As Byte
Public Declare Sub lzSetForceComplexResults Lib "elzed.dll" (ByVal bForceComplexResults As Boolean)
Public Declare Sub lzSetFormattedResultPrecisionLimit Lib "elzed.dll" (ByVal lLimit As Integer)
''' <summary>
''' Separate Imag and Real setters change one part of a complex value. lzSetComplex* sets both parts
''' in one call.
''' </summary>
Public Declare Function lzSetImagArrayElement Lib "elzed.dll" (ByVal cScope As Byte, ByVal szVariableName As String, ByVal dImagValue As Double, ByVal lDimensions As Integer, ByVal lDim1 As Integer, ByVal lDim2 As Integer, ByVal lDim3 As Integer, ByVal lDim4 As Integer, ByVal lDim5 As Integer, ByVal lDim6 As Integer) As Byte
Public Declare Function lzSetImagArrayElementByHandle Lib "elzed.dll" (ByVal hVariableHandle As ULong, ByVal dImagValue As Double, ByVal lDimensions As Integer, ByVal lDim1 As Integer, ByVal lDim2 As Integer, ByVal lDim3 As Integer, ByVal lDim4 As Integer, ByVal lDim5 As Integer, ByVal lDim6 As Integer) As Byte
Public Declare Function lzSetImagResult Lib "elzed.dll" (ByVal hExOpUID As ULong, ByVal dImagResult As Double) As Integer
Public Declare Function lzSetImagVar Lib "elzed.dll" (ByVal cScope As Byte, ByVal szVariableName As String, ByVal dImagPart As Double) As Byte
Public Declare Function lzSetImagVarByHandle Lib "elzed.dll" (ByVal hVariableHandle As ULong, ByVal dImagPart As Double) As Byte
Public Declare Sub lzSetInvertArrayIndices Lib "elzed.dll" (ByVal bInvertArrayIndices As Boolean)
''' <summary>
''' lzSetLastError, lzGetLastErrorID and lzClearLastError all work on the same Integer error ID.
''' </summary>
Public Declare Sub lzSetLastError Lib "elzed.dll" (ByVal lLastError As Integer)
Public Declare Function lzSetNumArrayElement Lib "elzed.dll" (ByVal cScope As Byte, ByVal szVariableName As String, ByVal dVariableValue As Double, ByVal lDimensions As Integer, ByVal lDim1 As Integer, ByVal lDim2 As Integer, ByVal lDim3 As Integer, ByVal lDim4 As Integer, ByVal lDim5 As Integer, ByVal lDim6 As Integer) As Byte
Public Declare Function lzSetNumArrayElementByHandle Lib "elzed.dll" (ByVal hVariableHandle As ULong, ByVal dVariableValue As Double, ByVal lDimensions As Integer, ByVal lDim1 As Integer, ByVal lDim2 As Integer, ByVal lDim3 As Integer, ByVal lDim4 As Integer, ByVal lDim5 As Integer, ByVal lDim6 As Integer) As Byte
Public Declare Function lzSetNumResult Lib "elzed.dll" (ByVal hExOpUID As ULong, ByVal dNumResult As Double) As Integer
Public Declare Function lzSetNumVar Lib "elzed.dll" (ByVal cScope As Byte, ByVal szVariableName As String, ByVal dVariableValue As Double) As Byte
Public Declare Function lzSetNumVarByHandle Lib "elzed.dll" (ByVal hVariableHandle As ULong, ByVal dVariableValue As Double) As Byte
Public Declare Sub lzSetOutputBase Lib "elzed.dll" (ByVal cOutputBaseCode As Byte)
Public Declare Sub lzSetQuoteMark Lib "elzed.dll" (ByVal cQuoteMarkCode As Byte)
Public Declare Sub lzSetRadixMark Lib "elzed.dll" (ByVal cRadixMarkCode As Byte)
Public Declare Function lzSetRealArrayElement Lib "elzed.dll" (ByVal cScope As Byte, ByVal szVariableName As String, ByVal dRealValue As Double, ByVal lDimensions As Integer, ByVal lDim1 As Integer, ByVal lDim2 As Integer, ByVal lDim3 As Integer, ByVal lDim4 As Integer, ByVal lDim5 As Integer, ByVal lDim6 As Integer) As Byte
Public Declare Function lzSetRealArrayElementByHandle Lib "elzed.dll" (ByVal hVariableHandle As ULong, ByVal dRealValue As Double, ByVal lDimensions As Integer, ByVal lDim1 As Integer, ByVal lDim2 As Integer, ByVal lDim3 As Integer, ByVal lDim4 As Integer, ByVal lDim5 As Integer, ByVal lDim6 As Integer) As Byte
Public Declare Function lzSetRealResult Lib "elzed.dll" (ByVal hExOpUID As ULong, ByVal dRealResult As Double) As Integer
Public Declare Function lzSetRealVar Lib "elzed.dll" (ByVal cScope As Byte, ByVal szVariableName As String, ByVal dRealPart As Double) As Byte
Public Declare Function lzSetRealVarByHandle Lib "elzed.dll" (ByVal hVariableHandle As ULong, ByVal dRealPart As Double) As Byte
Public Declare Function lzSetStrArrayElement Lib "elzed.dll" (ByVal cScope As Byte, ByVal szVariableName As String, ByVal szVariableValue As String, ByVal lDimensions As Integer, ByVal lDim1 As Integer, ByVal lDim2 As Integer, ByVal lDim3 As Integer, ByVal lDim4 As Integer, ByVal lDim5 As Integer, ByVal lDim6 As Integer) As Byte
Public Declare Function lzSetStrArrayElementByHandle Lib "elzed.dll" (ByVal hVariableHandle As ULong, ByVal szVariableValue As String, ByVal lDimensions As Integer, ByVal lDim1 As Integer, ByVal lDim2 As Integer, ByVal lDim3 As Integer, ByVal lDim4 As Integer, ByVal lDim5 As Integer, ByVal lDim6 As Integer) As Byte
Public Declare Function lzSetStrResult Lib "elzed.dll" (ByVal hExOpUID As ULong, ByVal szStrResult As String) As Integer
Public Declare Function lzSetStrVar Lib "elzed.dll" (ByVal cScope As Byte, ByVal szVariableName As String, ByVal szVariableValue As String) As Byte
Public Declare Function lzSetStrVarByHandle Lib "elzed.dll" (ByVal hVariableHandle As ULong, ByVal szVariableValue As String) As Byte
Public Declare Sub lzShowInfoBox Lib "elzed.dll" ()
Public Declare Function lzVersion Lib "elzed.dll" () As Double

''' <summary>
''' Only returns True. A Declare'd function binds to its DLL on the first call, so a missing
''' elzed.dll surfaces at the first lz call, not here.
''' </summary>
Public Function lzLoadElzed() As Boolean
   lzLoadElzed = True
End Function

''' <summary>
''' Only returns True. Nothing in this module frees the DLL.
''' </summary>
Public Function lzUnloadElzed() As Boolean
   lzUnloadElzed = True
End Function

''' <summary>
''' Each code is the ASCII value of a letter, so kCosmicScope is Asc("C"), which is 67. The same 67
''' is also kComplexComplexity, kRadixComma, kTrueOne and kTypeComp, so a code's meaning depends on
''' which function receives it.
''' </summary>
Public Const kCosmicScope As Byte = Asc("C")
Public Const kGlobalScope As Byte = Asc("G")
Public Const kLocalScope As Byte = Asc("L")
Public Const kDefaultScope As Byte = Asc("D")
Public Const kAnyScope As Byte = Asc("A") 'this value *must* be used *only* with lzIsVar() function.

''' <summary>
''' Complexity codes share letters with scope codes, D being 68 in both groups. A wrong constant
''' passed as a Byte therefore compiles without error.
''' </summary>
Public Const kSimpleComplexity As Byte = Asc("S")
Public Const kComplexComplexity As Byte = Asc("C")
Public Const kDefaultComplexity As Byte = Asc("D")

''' <summary>
''' The base codes are letters rather than numbers. kBase10 is Asc("D"), which is 68, not 10.
''' </summary>
Public Const kBase2 As Byte = Asc("B")
Public Const kBase8 As Byte = Asc("O")
Public Const kBase10 As Byte = Asc("D")
Public Const kBase12 As Byte = Asc("T")
Public Const kBase16 As Byte = Asc("H")

''' <summary>
''' Codes of the kind that fit lzSetRadixMark's Byte parameter.
''' </summary>
Public Const kRadixPeriod As Byte = Asc("P")
Public Const kRadixComma As Byte = Asc("C")

''' <summary>
''' An Integer count, matching the Integer that lzGetFormattedResultPrecisionLimit returns.
''' </summary>
Public Const kDefaultPrecisionLimit As Integer = 12

''' <summary>
''' These codes are the digit characters 1 and 2, which are the Bytes 49 and 50.
''' </summary>
Public Const kQuoteSingle As Byte = Asc("1")
Public Const kQuoteDouble As Byte = Asc("2")

''' <summary>
''' Codes of the kind that fit lzSetAngleUnit's Byte parameter. kAngleDegrees and kAngleGrads reuse
''' the letters of kDefaultScope and kGlobalScope.
''' </summary>
Public Const kAngleRadians As Byte = Asc("R")
Public Const kAngleDegrees As Byte = Asc("D")
Public Const kAngleGrads As Byte = Asc("G")
Public Const kAngleMillicles As Byte = Asc("M")

''' <summary>
''' These are the values that lzSetBooleanTrue takes and lzGetBooleanTrue returns as a Byte.
''' </summary>
Public Const kTrueOne As Byte = Asc("C") 'boolean true is equal to numeric one
Public Const kTrueNegOne As Byte = Asc("N") 'boolean true is equal to numeric negative one

''' <summary>
''' Codes of the kind that fit lzSetCoordinateFormat's Byte parameter.
''' </summary>
Public Const kCoordRect As Byte = Asc("R")
Public Const kCoordPolar As Byte = Asc("P")

''' <summary>
''' These codes can be compared with the Bytes that lzGetVarType, lzGetParmType and
''' lzGetLastResultType return.
''' </summary>
Public Const kTypeComp As Byte = Asc("C")
Public Const kTypeNum As Byte = Asc("N")
Public Const kTypeStr As Byte = Asc("S")
Public Const kTypeBool As Byte = Asc("B")
Public Const kTypeNone As Byte = Asc("X")

'operator types
Public Const kOpPrefix = "prefix"
''' <summary>
''' Unlike every constant above, these have no As clause and hold text rather than Byte codes.
''' </summary>
Public Const kOpInfix = "infix"
Public Const kOpPostfix = "postfix"
Public Const kOpNofix = "nofix"
End Module
