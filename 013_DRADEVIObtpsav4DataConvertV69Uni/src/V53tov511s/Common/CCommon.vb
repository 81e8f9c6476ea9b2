' Maps a V53 edit flag onto the V511s edit flag enum, matching each member to the one of the same
' name.
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV511s
Imports DRADEVIO.bt.psa.v4.DataObjectV512s
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common


Namespace V53tov511s.Common
Public Class CCommon

#Region "Shared Function"
    ''' <summary>
    ''' Registered, Appended, Deleted and Modified each map to the V511s member of the same name. A
    ''' value that matches no case leaves ret at the V511s enum's default zero value, because ret is
    ''' never initialised.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As CEnumDefine.EEditFlag) As DataObjectV511s.Device.Common.CEnumDefine.EEditFlag
        Dim ret As DataObjectV511s.Device.Common.CEnumDefine.EEditFlag

        ' Matching is done on enum members, so the V53 and V511s members need not share numeric
        ' values.
        Select Case objEditFlag
            Case CEnumDefine.EEditFlag.Registered
                ret = DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered
            Case CEnumDefine.EEditFlag.Appended
                ret = DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Appended
            Case CEnumDefine.EEditFlag.Deleted
                ret = DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case CEnumDefine.EEditFlag.Registered
                ret = DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered
            Case CEnumDefine.EEditFlag.Modified
                ret = DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified
            Case CEnumDefine.EEditFlag.Registered
                ret = DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered
            Case CEnumDefine.EEditFlag.Registered
                ret = DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered
        End Select

        Return ret
    End Function
#End Region

End Class
End Namespace
