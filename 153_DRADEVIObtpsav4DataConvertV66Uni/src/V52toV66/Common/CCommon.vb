Namespace V52toV66.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each V52 edit flag to the V66 member of the same name. A value outside the listed
        ''' cases falls through to _EditFlag, which is never assigned and so holds the enum value 0.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV52.Device.Common.CEnumDefine.EEditFlag) As DataObjectV66.Device.Common.CEnumDefine.EEditFlag
            Dim _EditFlag As DataObjectV66.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Add
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Add
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Del
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Del
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.AddDel
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.AddDel
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.InitData
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.InitData
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Others
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Others
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Unknown
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Unknown
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Update
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Update
                Case Else
            End Select
            Return _EditFlag
        End Function

    End Class
End Namespace
