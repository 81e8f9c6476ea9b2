Namespace V50toV70.Common
Public Class CCommon

    ''' <summary>
    ''' Each member is mapped by name rather than cast, so the two enums may differ in numeric
    ''' values. A value with no matching Case leaves the function without a Return and yields the
    ''' default value of the V70 enum.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.ADD
                Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.ADD
            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.DELETE
                Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.DELETE
            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.MODIFY
                Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.MODIFY
            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.NONE
                Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.NONE
            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.MAKE
                Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.MAKE
            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.SETCOPY
                Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.SETCOPY
            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.SENDCOPY
                Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.SENDCOPY
        End Select
    End Function
End Class
End Namespace
