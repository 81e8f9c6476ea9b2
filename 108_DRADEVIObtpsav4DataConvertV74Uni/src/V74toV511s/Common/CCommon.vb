Namespace V74toV511s.Common
Public Class CCommon
    ''' <summary>
    ''' Maps the edit flag member for member by name between the two formats.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV74.Device.Common.CEnumDefine.EEditFlag) As DataObjectV511s.Device.Common.CEnumDefine.EEditFlag
        Dim editFlag As DataObjectV511s.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.none
                editFlag = DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.none
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.true
                editFlag = DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.true
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.add
                editFlag = DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.add
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.del
                editFlag = DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.del
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.reset
                editFlag = DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.reset
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.replace
                editFlag = DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.replace
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.available
                editFlag = DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.available
        End Select
        ' A value outside the seven cases leaves editFlag unassigned, so the enum's zero value is
        ' returned.
        Return editFlag
    End Function
End Class
End Namespace
