Namespace V52toV612.Common
    Public Class CCommon

        ''' <summary>
        ''' Maps each edit flag to the flag of the same name. A value not listed reaches End Select
        ''' and returns the enum's zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV52.Device.Common.CEnumDefine.EEditFlag) As DataObjectV612.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.EDelete
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.EDelete
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.ENoChange
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.ENoChange
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.ENew
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.ENew
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.EAdd
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.EAdd
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.ERemove
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.ERemove
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.EChange
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.EChange
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.EModify
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.EModify
            End Select
        End Function

    End Class
End Namespace
