' Maps a V30 edit flag to the V23 edit flag of the same name.
Namespace V30toV23.Common
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag) As v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag
            ' Seven flags are mapped one to one: Modified, Appended, Deleted, Registered,
            ' NotRegistered, OnError and OnErrorDuplicate. A value that matches none of the cases
            ' leaves the Select without a Return, so the function yields the default value of the
            ' V23 enum, which is 0.
            Select Case objEditFlag
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

    End Class
End Namespace
