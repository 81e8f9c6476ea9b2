' Maps the v4.1 edit-state flag to the v3.2.2 flag of the same name. This is the only file here
' whose logic is local rather than forwarded.
Imports V322 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports v2_Bs = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine

Imports V41 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports v4dat = DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports v4bs = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine

Namespace V41toV322.Common
Public Class CCommon

    Public Shared Function GetEditFlag(ByVal objEditFlag As V41.Device.Common.CEnumDefine.EEditFlag) As V322.Device.Common.CEnumDefine.EEditFlag
        ' The seven listed flags map one-to-one by name. A value not listed reaches End Select
        ' without a Return, so the function yields the default of the v3.2.2 enum, which is its
        ' zero value.
        Select Case objEditFlag
            Case v4bs.EEditFlag.Modified
                Return v2_Bs.EEditFlag.Modified
            Case v4bs.EEditFlag.Appended
                Return v2_Bs.EEditFlag.Appended
            Case v4bs.EEditFlag.Deleted
                Return v2_Bs.EEditFlag.Deleted
            Case v4bs.EEditFlag.Registered
                Return v2_Bs.EEditFlag.Registered
            Case v4bs.EEditFlag.NotRegistered
                Return v2_Bs.EEditFlag.NotRegistered
            Case v4bs.EEditFlag.OnError
                Return v2_Bs.EEditFlag.OnError
            Case v4bs.EEditFlag.OnErrorDuplicate
                Return v2_Bs.EEditFlag.OnErrorDuplicate
        End Select
    End Function

End Class
End Namespace
