Namespace V55toV421.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each V55 edit flag to the V421 flag of the same name. A value not listed falls
        ''' through the Select, so the function returns the enum's default value, zero.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV55.Device.Common.CEnumDefine.EEditFlag) As DataObjectV421.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV55.Device.Common.CEditFlagValue.ADD
                    Return DataObjectV421.Device.Common.CEditFlagValue.ADD
                Case DataObjectV55.Device.Common.CEditFlagValue.NONE
                    Return DataObjectV421.Device.Common.CEditFlagValue.NONE
                Case DataObjectV55.Device.Common.CEditFlagValue.ONLY_APPLICATION
                    Return DataObjectV421.Device.Common.CEditFlagValue.ONLY_APPLICATION
                Case DataObjectV55.Device.Common.CEditFlagValue.REMOVE
                    Return DataObjectV421.Device.Common.CEditFlagValue.REMOVE
                Case DataObjectV55.Device.Common.CEditFlagValue.UPDATE
                    Return DataObjectV421.Device.Common.CEditFlagValue.UPDATE
                Case DataObjectV55.Device.Common.CEditFlagValue.TEMP_STORE
                    Return DataObjectV421.Device.Common.CEditFlagValue.TEMP_STORE
                Case DataObjectV55.Device.Common.CEditFlagValue.AUTH_TRACK_UPDATE
                    Return DataObjectV421.Device.Common.CEditFlagValue.AUTH_TRACK_UPDATE
            End Select
        End Function
    End Class
End Namespace
