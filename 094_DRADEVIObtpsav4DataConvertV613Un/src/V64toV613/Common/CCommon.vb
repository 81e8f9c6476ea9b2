' Maps a V64 edit flag to the V613 edit flag of the same name.
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common

Namespace V64toV613.Common
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV64.Device.Common.CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag
            Dim _ret As CEnumDefine.EEditFlag
            ' Each of the seven listed flags returns its same-named V613 value. Any other value
            ' falls through to the unassigned _ret, so the result is the enum's default value of
            ' zero.
            Select Case objEditFlag
                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return CEnumDefine.EEditFlag.Modified
                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return CEnumDefine.EEditFlag.Appended
                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return CEnumDefine.EEditFlag.Deleted
                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return CEnumDefine.EEditFlag.Registered
                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return CEnumDefine.EEditFlag.OnError
                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            Return _ret
        End Function
    End Class
End Namespace
