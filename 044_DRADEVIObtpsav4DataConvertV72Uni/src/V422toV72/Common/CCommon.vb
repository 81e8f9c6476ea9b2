' Maps a V422 edit flag to the V72 edit flag of the same name, one member at a time.
Namespace V422toV72.Common

    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag
            ' Seven members are mapped explicitly; any other value falls out of the Select, and
            ' the function then returns the V72 enum's default value, zero.
            Select Case objEditFlag
                Case v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                Case v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended
                Case v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnError
                Case v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function
    End Class

End Namespace
