Imports DataObjectV69 = DRADEVIO.bt.psa.v4.DataObjectV69
Imports DataObjectV512s = DRADEVIO.bt.psa.v4.DataObjectV512s

Namespace V69toV512s.Common
    ''' <summary>
    ''' Maps V69 edit flags to V512s edit flags.
    ''' </summary>
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV69.Device.Common.CEnumDefine.EEditFlag) As DataObjectV512s.Device.Common.CEnumDefine.EEditFlag


            ' Members are matched by name, not by number, so the two enums may number their
            ' members differently. A value not listed here falls through, and the function then
            ' returns the enum's zero value.
            Select Case objEditFlag
                Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Add
                    Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Add
                Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Delete
                    Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Delete
                Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.None
                    Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.None
                Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Updated
                    Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Updated
                Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Leaved
                    Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Leaved
                Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Ready
                    Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Ready
                Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Upgraded
                    Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Upgraded
            End Select
        End Function
    End Class
End Namespace
