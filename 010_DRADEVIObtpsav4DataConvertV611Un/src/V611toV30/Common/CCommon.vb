' Maps V611 edit flags to the V30 edit flag enum.
Imports V611 = DRADEVIO.bt.psa.v4.DataObjectV611
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V611toV30.Common
Public Class CCommon

    ''' <summary>
    ''' Each of the seven listed V611 flags maps to the V30 member of the same name. Any other value
    ''' leaves the Select without a Return, so the function gives the default zero value of the V30
    ''' enum and raises no error.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As V611.Device.Common.CEnumDefine.EEditFlag) As V30.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case V611.Device.Common.CEnumDefine.EEditFlag.Modified
                Return V30.Device.Common.CEnumDefine.EEditFlag.Modified
            Case V611.Device.Common.CEnumDefine.EEditFlag.Appended
                Return V30.Device.Common.CEnumDefine.EEditFlag.Appended
            Case V611.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return V30.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case V611.Device.Common.CEnumDefine.EEditFlag.Registered
                Return V30.Device.Common.CEnumDefine.EEditFlag.Registered
            Case V611.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return V30.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case V611.Device.Common.CEnumDefine.EEditFlag.OnError
                Return V30.Device.Common.CEnumDefine.EEditFlag.OnError
            Case V611.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return V30.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
    End Function

End Class
End Namespace
