Namespace V422toV74.Common
''' <summary>
''' Maps each V422 edit flag to the V74 flag of the same name, so the result does not depend on the
''' numeric values of either enum.
''' </summary>
Public Class CCommon

    ''' <summary>
    ''' EnumèñÇÃïœä∑
    ''' </summary>
    ''' <param name="objEditFlag">ïœä∑å≥</param>
    ''' <returns>ïœä∑êÊ</returns>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV422.Device.Common.CEnumDefine.EEditFlag) As DataObjectV74.Device.Common.CEnumDefine.EEditFlag

        ' A value not listed below falls off the end of the function and returns the default
        ' (zero) value of the V74 enum, so a new flag needs its own case here to carry over.
        Select Case objEditFlag
            Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.None
                Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.None

            Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Add
                Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Add

            Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Delete
                Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Delete

            Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Update
                Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Update

            Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.InUse
                Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.InUse

            Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Disuse
                Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Disuse

            Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.CheckConfirm
                Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.CheckConfirm

        End Select
    End Function
End Class
End Namespace
