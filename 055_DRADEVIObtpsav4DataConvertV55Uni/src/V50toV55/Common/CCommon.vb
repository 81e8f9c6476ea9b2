' Maps each V50 edit-flag value to the V55 enum member of the same name, one Case per value. The
' mapping therefore goes by member name, not by numeric value.
Namespace V50toV55.Common

    Public Class CCommon

#Region "Public Method"

        ''' <summary>
        ''' A value matching none of the seven cases leaves the Select without a Return. The
        ''' function then yields the V55 enum type's default, zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV50.Device.Common.CEnumDefine.EEditFlag) As DataObjectV55.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

#End Region

    End Class

End Namespace
