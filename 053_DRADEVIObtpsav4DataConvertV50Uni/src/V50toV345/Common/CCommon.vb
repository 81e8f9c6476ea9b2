' Maps a V50 edit flag onto the V345 edit flag of the same name, with one Case per member.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV345.Common

Namespace V50toV345.Common
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As CEnumDefine.EEditFlag) As DataObjectV345.Device.Common.CEnumDefine.EEditFlag
            Dim _EditFlag As DataObjectV345.Device.Common.CEnumDefine.EEditFlag

            ' Each listed member maps to its namesake; for example Deleted gives the V345 Deleted.
            Select Case objEditFlag
                Case CEnumDefine.EEditFlag.Modified
                    Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
                Case CEnumDefine.EEditFlag.Appended
                    Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended
                Case CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case CEnumDefine.EEditFlag.Registered
                    Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered
                Case CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case CEnumDefine.EEditFlag.OnError
                    Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.OnError
                Case CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            ' Reached only for a value that no Case matches. _EditFlag was never assigned, so the
            ' result is the V345 enum's default value.
            Return _EditFlag
        End Function
    End Class

End Namespace
