Namespace V53toV42.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each edit flag to the member of the same name. A value not listed here hits no
        ''' Case, so the function ends without a Return and yields the target enum's zero value
        ''' instead of raising an error.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag) As DataObjectV42.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Append
                    Return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Append
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.None
                    Return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.None
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Remove
                    Return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Remove
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Update
                    Return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Update
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Changed
                    Return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Changed
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Merge
                    Return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Merge
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.PartialExecute
                    Return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.PartialExecute
            End Select
        End Function

    End Class
End Namespace
