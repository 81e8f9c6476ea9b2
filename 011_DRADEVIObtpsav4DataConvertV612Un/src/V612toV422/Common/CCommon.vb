Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V612toV422.Address

Namespace V612toV422.Common


    Public Class CCommon

        ''' <summary>
        ''' Maps each edit flag by name, not by numeric value. A value with no case here falls out
        ''' of the Select and returns the enum's zero value, so any new V612 member needs its own
        ''' case.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV612.Device.Common.CEnumDefine.EEditFlag) As DataObjectV422.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.OPEN_RETURN
                    Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OPEN_RETURN
                Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.CANCEL_APPLY
                    Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.CANCEL_APPLY
                Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.FAILED
                    Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.FAILED
                Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.CHECK_UNLOCK
                    Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.CHECK_UNLOCK
                Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.CHECK_LOCK
                    Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.CHECK_LOCK
                Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.CHECK_OPEN
                    Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.CHECK_OPEN
                Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.SAVE_APPLY
                    Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.SAVE_APPLY
            End Select
        End Function

    End Class

End Namespace
