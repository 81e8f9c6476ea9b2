Namespace V72toV511s.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each V72 edit flag to the V511s member of the same name. A value outside these
        ''' cases is not rejected: result keeps its default, the enum value 0.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV72.Device.Common.CEnumDefine.EEditFlag) As DataObjectV511s.Device.Common.CEnumDefine.EEditFlag
            Dim result As DataObjectV511s.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Add
                    result = DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Add
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Comp
                    result = DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Comp
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Delete
                    result = DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Delete
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Edit
                    result = DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Edit
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.New_Regist
                    result = DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.New_Regist
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.NoChange
                    result = DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.NoChange
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Error
                    result = DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Error
            End Select
            Return result
        End Function
    End Class

End Namespace
