Namespace V64toV41.Common
    ''' <summary>
    ''' Translates edit flags between the V64 and V41 enum types.
    ''' </summary>
    Public Class CCommon
        ''' <summary>
        ''' Each listed V64 flag maps to the V41 flag of the same name. Any other value falls out of
        ''' the Select without a Return, so the function yields the V41 enum's zero value rather
        ''' than raising an error.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV64.Device.Common.CEnumDefine.EEditFlag) As DataObjectV41.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Added
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Added
                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.None
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.None
                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Saved
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Saved
                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.MinusSaved
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.MinusSaved
                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Edited
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Edited
                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Dirty
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Dirty
                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Refreshed
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Refreshed
            End Select
        End Function
    End Class
End Namespace
