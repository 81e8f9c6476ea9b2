' Maps a V511s edit flag to the V521 edit flag of the same name.
Namespace V511stoV521.Common
Public Class CCommon
    ''' <summary>
    ''' Each of the seven known values maps one to one by member name, not by numeric value. A value
    ''' matching no case leaves numFlag at the enum's default zero value, and that is what is
    ''' returned.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV511s.Device.Common.CEnumDefine.EEditFlag) As DataObjectV521.Device.Common.CEnumDefine.EEditFlag
        Dim numFlag As DataObjectV521.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified
                numFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Appended
                numFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Deleted
                numFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered
                numFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                numFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.OnError
                numFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                numFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
        Return numFlag
    End Function
End Class
End Namespace
