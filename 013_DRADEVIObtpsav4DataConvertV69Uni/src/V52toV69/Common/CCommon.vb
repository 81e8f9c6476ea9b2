Namespace V52toV69.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each V52 edit flag to the V69 member of the same name. A value not listed falls out
        ''' of the Select, and the function returns the V69 enum's zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV52.Device.Common.CEnumDefine.EEditFlag) As DataObjectV69.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.ConfirmPassword
                    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.ConfirmPassword
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Equal
                    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Equal
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Left
                    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Left
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.LeftEqual
                    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.LeftEqual
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Right
                    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Right
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.RightEqual
                    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.RightEqual
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Unknow
                    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Unknow
            End Select
        End Function
    End Class
End Namespace
