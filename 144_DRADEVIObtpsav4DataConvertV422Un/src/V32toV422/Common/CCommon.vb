Imports System
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common

Namespace V32toV422.Common
Public Class CCommon

    ''' <summary>
    ''' Maps each V3 flag to the V4 flag of the same name. A value not listed leaves the Select and
    ''' returns the V4 enum's default value.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As V3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag) As V4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case V3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.DeviceLocalData
                Return CEnumDefine.EEditFlag.DeviceLocalData

            Case V3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Nothing
                Return CEnumDefine.EEditFlag.Nothing

            Case V3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.NoOpration
                Return CEnumDefine.EEditFlag.NoOpration

            Case V3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.NewAdd
                Return CEnumDefine.EEditFlag.NewAdd

            Case V3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Update
                Return CEnumDefine.EEditFlag.Update

            Case V3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Delete
                Return CEnumDefine.EEditFlag.Delete

            Case V3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Del_Add
                Return CEnumDefine.EEditFlag.Del_Add

        End Select
    End Function

    ''' <summary>
    ''' An empty string or Nothing gives False. Otherwise CBool applies: "True" or "False" in any
    ''' case, or a number ("0" is False, any other number is True). Other text throws
    ''' InvalidCastException.
    ''' </summary>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        If strParam = "" Then
            Return False
        Else
            Return CBool(strParam)
        End If
    End Function

End Class
End Namespace
