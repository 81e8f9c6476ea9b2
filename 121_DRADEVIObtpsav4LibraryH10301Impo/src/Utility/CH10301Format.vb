' Builds the H10301 prox string. fac is placed from bit 17 upward and cn from bit 1 upward, and
' two parity bits are added. Eight hex digits follow the 1A prefix, so fac 1 and cn 1 give
' 0x02020002, written as 1A02020002.
Namespace Utility
Public Class CH10301Format
    Const STR_HID_BIT_LENGTH As String = "1A"

    Public Shared Function ConvertToProx(ByVal fac As Integer, ByVal cn As Integer) As String
        Dim facl As Long = Convert.ToInt32(fac)
        Dim cnl As Long = Convert.ToInt32(cn)
        Dim cardl As Long = (facl << 17) + (cnl << 1)
        ' 4095 masks 12 bits and 33554432 is 1 << 25. Bit 25 makes the count of ones in bits 13 to
        ' 25 even, and bit 0 makes the count in bits 0 to 12 odd.
        If isParityOn((cardl >> 13) And Convert.ToInt64(4095)) Then
            cardl = cardl + 33554432
        End If
        If isParityOn((cardl >> 1) And Convert.ToInt64(4095)) = False Then
            cardl = cardl + Convert.ToInt64(1)
        End If
        Dim result As String = STR_HID_BIT_LENGTH + cardl.ToString("X8")
        Return result
    End Function

    Private Shared Function isParityOn(ByVal target As Long) As Boolean
        Dim result As Boolean = False
        ' Returns True when bits 0 to 31 of target hold an odd number of ones.
        For idx As Integer = 0 To 31
            If (target And Convert.ToInt64(Math.Pow(2, idx))) > 0 Then
                result = Not result
            End If
        Next
        Return result
    End Function


End Class
End Namespace
