Namespace v5211tov511s.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each edit flag to the member of the same name in the older enum. A value not listed
        ''' falls through without a Return, so the function yields the enum's default (zero) value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV5211.Device.Common.CEnumDefine.EEditFlag) As DataObjectV511s.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.FAV0_Lock
                    Return DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.FAV0_Lock
                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.FAV0_NotLoock
                    Return DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.FAV0_NotLoock
                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.FAV1_AllLock
                    Return DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.FAV1_AllLock
                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.FAV2_FullEdit
                    Return DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.FAV2_FullEdit
                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.FAV3_EditMinimum
                    Return DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.FAV3_EditMinimum
                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.FAV4_EasyAuth
                    Return DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.FAV4_EasyAuth
                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.FAV5_OpenAll
                    Return DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.FAV5_OpenAll
            End Select
        End Function
    End Class
End Namespace
