Namespace V345toV67.Common
    Public Class CCommon

        ''' <summary>
        ''' Maps each V345 edit flag to the V67 flag of the same name. A value outside the seven
        ''' listed returns Nothing, which for an enum is its zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV345.Device.Common.CEnumDefine.EEditFlag) As DataObjectV67.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Add : Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Add
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Non : Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Non
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Remove : Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Remove
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Update : Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Update
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.FaxRemove : Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.FaxRemove
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.FaxUpdate : Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.FaxUpdate
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.MailRemove : Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.MailRemove
            End Select
        End Function

    End Class
End Namespace
