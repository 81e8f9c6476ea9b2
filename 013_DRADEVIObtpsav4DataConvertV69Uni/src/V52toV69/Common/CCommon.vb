' Translates a V52 edit flag into the V69 edit flag of the same member name, with one case for
' each of the seven known values.
Namespace V52toV69.Common
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV52.Device.Common.CEnumDefine.EEditFlag) As DataObjectV69.Device.Common.CEnumDefine.EEditFlag
            ' Matching by member name keeps the result right even if the numeric values differ
            ' between the two enums; a value not listed leaves the Select without a Return, so the
            ' function yields the V69 enum's default value.
            Select Case objEditFlag
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function
    End Class
End Namespace
