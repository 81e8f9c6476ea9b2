' Maps shared V612 enum values to their V422 counterparts so the other converters can carry an
' edit state across versions.
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V612toV422.Address

Namespace V612toV422.Common


    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV612.Device.Common.CEnumDefine.EEditFlag) As DataObjectV422.Device.Common.CEnumDefine.EEditFlag

            ' Each of the seven listed V612 flags maps to the V422 member of the same name. A
            ' value not listed falls out of the Select, and the function then returns the V422
            ' enum's default (zero) value.
            Select Case objEditFlag
                Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

    End Class

End Namespace
