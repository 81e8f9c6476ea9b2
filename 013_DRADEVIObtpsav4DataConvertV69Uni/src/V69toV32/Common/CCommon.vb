' Maps the v69 edit flag enum onto the v32 enum, member by member.
Imports DRADEVIO.bt.psa.v3

Namespace V69toV32.Common
Public Class CCommon
    ''' <summary>
    ''' Each of the seven handled v69 values returns the v32 member of the same name. A value
    ''' matching no Case reaches End Function without a Return, so the caller gets the v32 enum's
    ''' default zero value and no error is raised.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag) As v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag

        Select Case objEditFlag
            Case psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Modified
                Return v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
            Case psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Appended
                Return v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended
            Case psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
                Return v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
            Case psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.OnError
                Return v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnError
            Case psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

    End Function
End Class

End Namespace
