''' <summary>
''' Passes the string that lzGetStrParm returns for index 0 straight to lzSetStrResult for the same
''' lExOpID.
''' </summary>
Module ExtFunctions

    Function myOperator(ByVal lExOpID As Integer) As Integer
        Dim result As Integer
        Dim s As String

        s = lzGetStrParm(lExOpID, 0)
        result = lzSetStrResult(lExOpID, s)

        ' Returns zero whatever lzSetStrResult returned.
        Return 0
    End Function


End Module
