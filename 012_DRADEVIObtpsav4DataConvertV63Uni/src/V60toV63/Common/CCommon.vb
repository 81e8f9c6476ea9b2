' Maps each V60 edit-state flag to the V63 enum member of the same name.
Imports V60Define = DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine
Imports V63Define = DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine

Namespace V60toV63.Common
Public Class CCommon

    Public Shared Function GetEditFlag(ByVal objEditFlag As V60Define.EEditFlag) As V63Define.EEditFlag
        Dim newENum As New V63Define.EEditFlag
        ' Seven members are matched by name. Any other value falls through and returns a new,
        ' default-initialised V63 enum value, which is the enum's zero value.
        Select Case objEditFlag
            Case V60Define.EEditFlag.Modified
                Return V63Define.EEditFlag.Modified
            Case V60Define.EEditFlag.Appended
                Return V63Define.EEditFlag.Appended
            Case V60Define.EEditFlag.Deleted
                Return V63Define.EEditFlag.Deleted
            Case V60Define.EEditFlag.Registered
                Return V63Define.EEditFlag.Registered
            Case V60Define.EEditFlag.NotRegistered
                Return V63Define.EEditFlag.NotRegistered
            Case V60Define.EEditFlag.OnError
                Return V63Define.EEditFlag.OnError
            Case V60Define.EEditFlag.OnErrorDuplicate
                Return V63Define.EEditFlag.OnErrorDuplicate
        End Select

        Return newENum
    End Function

End Class
End Namespace
