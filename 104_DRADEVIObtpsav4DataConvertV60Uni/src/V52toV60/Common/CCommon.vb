' Maps a V52 edit flag onto the V60 enumeration member of the same name, with one case per flag,
' so the two enumerations can differ in their numeric values without affecting the result.
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common

Namespace V52toV60.Common
    Public Class CCommon

        'EditFlag
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV52.Device.Common.CEnumDefine.EEditFlag) As DataObjectV60.Device.Common.CEnumDefine.EEditFlag
            ' A value outside these seven cases matches no branch, and the function then returns
            ' the V60 enumeration's default, the value zero.
            Select Case objEditFlag
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate

            End Select
        End Function

    End Class
End Namespace
