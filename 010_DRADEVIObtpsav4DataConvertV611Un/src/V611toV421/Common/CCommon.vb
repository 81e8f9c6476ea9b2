' Maps a V422 edit flag to the V421 enum member of the same name, so each edit state keeps its
' meaning across the conversion.
Imports V421 = DRADEVIO.bt.psa.v4.DataObjectV421
Imports V422 = DRADEVIO.bt.psa.v4.DataObjectV611

Namespace V611toV421.Common
Public Class CCommon
    Public Shared Function GetEditFlag(ByVal objEditFlag As V422.Device.Common.CEnumDefine.EEditFlag) As V421.Device.Common.CEnumDefine.EEditFlag

        Select Case objEditFlag
            Case V422.Device.Common.CEnumDefine.EEditFlag.Modified
                Return V421.Device.Common.CEnumDefine.EEditFlag.Modified
            Case V422.Device.Common.CEnumDefine.EEditFlag.Appended
                Return V421.Device.Common.CEnumDefine.EEditFlag.Appended
            Case V422.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return V421.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case V422.Device.Common.CEnumDefine.EEditFlag.Registered
                Return V421.Device.Common.CEnumDefine.EEditFlag.Registered
            Case V422.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return V421.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case V422.Device.Common.CEnumDefine.EEditFlag.OnError
                Return V421.Device.Common.CEnumDefine.EEditFlag.OnError
            Case V422.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return V421.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            ' Any value outside the seven listed members returns Nothing, which for an enum return
            ' type gives its zero value rather than a null reference.
            Case Else
                Return Nothing
        End Select

    End Function
End Class
End Namespace
