' Maps each v5211 edit flag to the V41 edit flag of the same name, so an item's edit state
' (modified, appended, deleted, registered, error and so on) carries across the version
' conversion.
Namespace v5211toV41.Common
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV5211.Device.Common.CEnumDefine.EEditFlag) As DataObjectV41.Device.Common.CEnumDefine.EEditFlag
            ' The seven cases pair members by name rather than by numeric value, so the mapping
            ' holds even if the two enums number their members differently.
            Select Case objEditFlag
                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate

            End Select

        End Function


    End Class
End Namespace
