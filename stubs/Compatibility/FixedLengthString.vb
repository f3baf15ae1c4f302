' Stand-in for FixedLengthString of the VB6 compatibility library (Microsoft.VisualBasic.Compatibility),
' which can't be had here: only what the program calls.
Namespace Microsoft.VisualBasic.Compatibility.VB6

    Public Class FixedLengthString

        Private ReadOnly iLength As Integer
        Private szValue As String

        Public Sub New(ByVal MaxChars As Integer)
            iLength = MaxChars
            Value = ""
        End Sub

        ' Always exactly the length given: shorter text is padded with spaces, longer text is cut.
        Public Property Value() As String
            Get
                Return szValue
            End Get
            Set(ByVal NewValue As String)
                szValue = Left(NewValue & Space(iLength), iLength)
            End Set
        End Property

    End Class

End Namespace
