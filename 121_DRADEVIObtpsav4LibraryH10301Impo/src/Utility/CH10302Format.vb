' Builds the H10302 prox string from cn alone, with cn shifted to bit 1. Bit 36 is set when bits
' 18 to 35 hold an odd count of ones, and bit 0 is set when bits 1 to 18 hold an even count. The
' value is written as ten hex digits after 25, so cn 1 gives 250000000002.
Namespace Utility
Public Class CH10302Format
    Const STR_HID_BIT_LENGTH As String = "25"

    Public Shared Function ConvertToProx(ByVal cn As ULong) As String
        Dim cnl As ULong = cn
        Dim card As ULong = cnl << 1
        If isParityOn((card >> 18) And Convert.ToUInt64(&H3FFFF)) Then
            card = card + (Convert.ToUInt64(1) << 36)
        End If
        If isParityOn((card >> 1) And Convert.ToUInt64(&H3FFFF)) = False Then
            card = card + 1
        End If
        Dim result As String = STR_HID_BIT_LENGTH + card.ToString("X10")
        Return result
    End Function

    Private Shared Function isParityOn(ByVal target As ULong) As Boolean
        Dim result As Boolean = False
        For idx As Integer = 0 To 63
            If (target And Convert.ToUInt64(Math.Pow(2, idx))) > 0 Then
                result = Not result
            End If
        Next
        Return result
    End Function
End Class
End Namespace
