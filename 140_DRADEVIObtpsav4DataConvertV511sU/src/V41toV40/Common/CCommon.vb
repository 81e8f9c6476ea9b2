' Maps the DataObjectV41 EEditFlag enum onto the DataObjectV40 EEditFlag enum, member by member,
' using a Select Case. Each of the seven V41 members listed returns the V40 member with the same
' name. For example, OnErrorDuplicate becomes the V40 OnErrorDuplicate. The class holds no state.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common

Namespace V41toV40.Common

    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV41.Device.Common.CEnumDefine.EEditFlag) As DataObjectV40.Device.Common.CEnumDefine.EEditFlag
            ' A V41 value not matched by any Case leaves the function without a Return. The caller
            ' then gets the V40 enum's default value, zero, rather than an exception.
            Select Case objEditFlag
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

    End Class

End Namespace
