Namespace V511stoV521.Common
Public Class CCommon
    ''' <summary>
    ''' Maps each V511s edit flag to the V521 member of the same name. A value outside these seven
    ''' cases matches no Case, so numFlag stays at the enum's zero value. A new source member needs
    ''' its own Case here.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV511s.Device.Common.CEnumDefine.EEditFlag) As DataObjectV521.Device.Common.CEnumDefine.EEditFlag
        Dim numFlag As DataObjectV521.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Internal
                numFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Internal
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.InternalTemporary
                numFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.InternalTemporary
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.AllForceTemporary
                numFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.AllForceTemporary
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.UnknownForceTemporary
                numFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.UnknownForceTemporary
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.TemporaryOnly
                numFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.TemporaryOnly
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.UnknownTemporaryOnly
                numFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.UnknownTemporaryOnly
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.All
                numFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.All
        End Select
        Return numFlag
    End Function
End Class
End Namespace
