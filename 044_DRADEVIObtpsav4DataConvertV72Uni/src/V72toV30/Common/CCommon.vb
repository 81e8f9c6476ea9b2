' Maps an edit flag from the V72 enum to the V30 enum by clearing the DeviceSetting bit and
' keeping the rest of the numeric value.
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Common.Define

Namespace V72toV30.Common
    ''' <summary>
    ''' CEditFlagクラスです
    ''' </summary>
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal editFlag_V4_2_V72 As CDefineCommon.EditFlagEnum) As DRADEVIO.bt.psa.v3.DataObjectV30.Common.Define.CDefineCommon.EditFlagEnum
            Dim intVal As Integer
            Dim intVal2 As Integer
            Dim ret As DRADEVIO.bt.psa.v3.DataObjectV30.Common.Define.CDefineCommon.EditFlagEnum

            intVal = editFlag_V4_2_V72
            ' Subtracting the masked bit clears DeviceSetting only when it is set; if
            ' DeviceSetting were 4, 6 becomes 6 - 4 = 2 and 2 stays 2 - 0 = 2.
            intVal2 = intVal - CInt(editFlag_V4_2_V72 And CDefineCommon.EditFlagEnum.DeviceSetting)
            ' The remaining number is cast straight to the V30 enum, so the other bits keep their
            ' numeric value.
            ret = intVal2
            Return ret

        End Function

    End Class
End Namespace
