Namespace V401toV61.Common
    ''' <summary>
    ''' Holds the enum mappings used by the V401 to V61 converters.
    ''' </summary>
    Public Class CCommon
        '2010/03/16 EditFlag 追加 start
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV401.Device.Common.CEnumDefine.EEditFlag) As DataObjectV61.Device.Common.CEnumDefine.EEditFlag
            ' Each old edit flag maps to the new flag of the same name. A value outside these
            ' seven cases reaches End Function and returns the default value of the V61 enum.
            Select Case objEditFlag
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Exist
                    Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Exist
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.New_
                    Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.New_
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Update
                    Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Update
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Delete
                    Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Delete
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Error
                    Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Error
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Warning
                    Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Warning
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Success
                    Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Success
            End Select
        End Function
        '2010/03/16 EditFlag 追加 end
    End Class
End Namespace
