' Stand-in for the VB6 compatibility library (Microsoft.VisualBasic.Compatibility), which is not to be had here:
' only VB6.Format, which frmMain calls, handed on to Visual Basic's own Strings.Format.
Namespace Microsoft.VisualBasic.Compatibility.VB6
    Public Module Support
        Public Function Format(ByVal Expression As Object, ByVal Style As String) As String
            Return Strings.Format(Expression, Style)
        End Function
    End Module
End Namespace
