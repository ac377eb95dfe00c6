' Stand-in for FixedLengthString of the VB6 compatibility library (Microsoft.VisualBasic.Compatibility),
' which is not to be had here: only the members that xlsDiff2010's moduleCommon calls.
Namespace Microsoft.VisualBasic.Compatibility.VB6

    ''' <summary>
    ''' A string of a fixed number of characters: a shorter value is padded with spaces, a longer
    ''' one cut, as a VB6 String * n.
    ''' </summary>
    Public Class FixedLengthString
        Private ReadOnly length As Integer
        Private text As String

        Public Sub New(ByVal maxChars As Integer)
            length = maxChars
            text = New String(ChrW(0), maxChars)
        End Sub

        Public Property Value() As String
            Get
                Return text
            End Get
            Set(ByVal newValue As String)
                text = Left(newValue & Space(length), length)
            End Set
        End Property
    End Class

End Namespace
