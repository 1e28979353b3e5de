' Stand-in for the one member of the VB6 compatibility library that the program calls,
' VB6.Format; the library itself is not to be had here.
Namespace Microsoft.VisualBasic.Compatibility.VB6
    Public Module FormatStandIn
        ''' <summary>
        ''' Formats Expression by Style. A numeric string, such as "&amp;h105", is read as its number first.
        ''' </summary>
        Public Function Format(ByVal Expression As Object, Optional ByVal Style As String = "") As String
            If TypeOf Expression Is String AndAlso IsNumeric(Expression) Then Expression = CDbl(Expression)
            Return Strings.Format(Expression, Style)
        End Function
    End Module
End Namespace
