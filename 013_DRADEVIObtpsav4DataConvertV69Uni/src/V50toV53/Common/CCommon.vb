Namespace V50toV53.Common
Public Class CCommon

    ''' <summary>
    ''' Maps each V50 edit flag to the V53 member of the same name. A value not listed falls out of
    ''' the Select and returns the default value of the V53 enum.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV50.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag

            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Disable
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Disable

            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Enable
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Enable

            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.ForceDisable
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.ForceDisable

            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.ForceEnable
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.ForceEnable

            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.UnLock
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.UnLock

            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Lock
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Lock

            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Factory
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Factory

        End Select

    End Function

End Class
End Namespace
