' Maps a V30 edit flag onto the V23 flag of the same name. The seven known flags map one to one,
' and any other value gives the default (zero) value of the V23 enum.
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V30toV23.Common
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As CEnumDefine.EEditFlag) As DataObjectV23.Device.Common.CEnumDefine.EEditFlag
            ' Never assigned, so it holds the enum's zero value. It is returned for any flag that
            ' no Case matches.
            Dim defaultEditFlag As DataObjectV23.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            Return defaultEditFlag
        End Function
    End Class
End Namespace
