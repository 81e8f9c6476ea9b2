' Translates a record's edit-state flag from the V401 enum to the V61 enum.
Namespace V401toV61.Common
    Public Class CCommon
        '2010/03/16 EditFlag 追加 start
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV401.Device.Common.CEnumDefine.EEditFlag) As DataObjectV61.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Registered
            End Select
        End Function
        '2010/03/16 EditFlag 追加 end
    End Class
End Namespace
