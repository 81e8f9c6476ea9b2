Namespace V421toV55.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each v4.2.1 edit flag to the v55 flag of the same name. Matching by name rather
        ''' than by casting keeps the result right even if the two enums number their members
        ''' differently.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV421.Device.Common.CEnumDefine.EEditFlag) As DataObjectV55.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Copy
                    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Copy
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Delete
                    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Delete
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Edit
                    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Edit
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.EditNewRegistration
                    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.EditNewRegistration
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.EditReplace
                    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.EditReplace
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.New
                    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.New
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.None
                    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.None
            End Select
        End Function
    End Class
End Namespace
