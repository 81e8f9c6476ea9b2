' Maps a V345 edit flag to the V60 edit flag of the same name.
Namespace V345toV60.Common
    Public Class CCommon

        ''' <summary>
        ''' This is a pure lookup with no side effects or shared state, so it can be called once for
        ''' each record being converted.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV345.Device.Common.CEnumDefine.EEditFlag) _
            As DataObjectV60.Device.Common.CEnumDefine.EEditFlag

            ' Only Deleted and Modified are matched, each to its V60 counterpart. Any other value
            ' reaches End Function without a Return, so the function yields the V60 enum's default
            ' value, which is zero.
            Select Case objEditFlag
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Modified
            End Select

        End Function

    End Class
End Namespace
