' Maps a V50 edit flag to the V74 edit flag of the same name, one case per listed value.
Namespace V50toV74.Common
    '
    ' * @brief 共通
    ' * @note
    '
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV50.Device.Common.CEnumDefine.EEditFlag) As DataObjectV74.Device.Common.CEnumDefine.EEditFlag
            Dim EditFlag As DataObjectV74.Device.Common.CEnumDefine.EEditFlag

            ' Each of the seven listed V50 values returns its same-named V74 value directly.
            Select Case objEditFlag
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            ' Any value not listed above falls through to here. EditFlag is never assigned, so it
            ' holds the V74 enum's default value of zero.
            Return EditFlag
        End Function
    End Class
End Namespace
