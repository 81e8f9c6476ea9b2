' Maps a V511s edit flag onto the V69 edit flag of the same name. It covers the Appended,
' Registered, Deleted and Modified values through a Select Case, with no state involved.
Namespace V511stoV69.Common
    Public Class CCommon
        ''' <summary>
        ''' Each matched source value returns the V69 member of the same name. For example, Deleted
        ''' maps to Deleted.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag
            Dim rtn As DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag
            ' A source value that matches no Case branch leaves rtn unassigned. The method then
            ' returns the V69 enum's default value, the member whose underlying value is zero, if
            ' one exists.
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Appended
                    rtn = DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered
                    rtn = DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Deleted
                    rtn = DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified
                    rtn = DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered
                    rtn = DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered
                    rtn = DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered
                    rtn = DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
            End Select
            Return rtn
        End Function
    End Class
End Namespace
