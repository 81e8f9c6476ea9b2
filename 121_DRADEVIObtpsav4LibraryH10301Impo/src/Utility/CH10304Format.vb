' Builds a prox string with the same parity rules as CH10302: bit 36 makes the count in bits 18 to
' 36 even and bit 0 makes the count in bits 0 to 18 odd. Here fac is placed at bit 20 and cn at
' bit 1. The value is written as ten hex digits after 25, so fac 1 and cn 1 give 251000100002.
Namespace Utility
Public Class CH10304Format
    Const STR_HID_BIT_LENGTH As String = "25"

    Public Shared Function ConvertToProx(ByVal fac As Integer, ByVal cn As Integer) As String
        Dim facl As Long = Convert.ToInt32(fac)
        Dim cnl As Long = Convert.ToInt32(cn)
        Dim cardl As Long = (facl << 20) + (cnl << 1)
        If isParityOn((cardl >> 18) And Convert.ToInt64(&H3FFFF)) Then
            cardl = cardl + (Convert.ToInt64(1) << 36)
        End If
        If isParityOn((cardl >> 1) And Convert.ToInt64(&H3FFFF)) = False Then
            cardl = cardl + Convert.ToInt64(1)
        End If
        Dim result As String = STR_HID_BIT_LENGTH + cardl.ToString("X10")
        Return result
    End Function

    Private Shared Function isParityOn(ByVal target As Long) As Boolean
        Dim result As Boolean = False
        For idx As Integer = 0 To 31
            If (target And Convert.ToInt64(Math.Pow(2, idx))) > 0 Then
                result = Not result
            End If
        Next
        Return result
    End Function


End Class
End Namespace
