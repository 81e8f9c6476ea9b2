' Translates a V50 edit flag to the V611 edit flag by matching member names, so the result does
' not depend on the two enums sharing numeric values.
Imports V50 = DRADEVIO.bt.psa.v4.DataObjectV50
Imports V611 = DRADEVIO.bt.psa.v4.DataObjectV611

Namespace V50toV611.Common
Public Class CCommon
    Public Shared Function GetEditFlag(ByVal objEditFlag As V50.Device.Common.CEnumDefine.EEditFlag) As V611.Device.Common.CEnumDefine.EEditFlag
        Dim newEditFlag As V611.Device.Common.CEnumDefine.EEditFlag

        ' Each listed V50 member returns the V611 member of the same name.
        Select Case objEditFlag
            Case V50.Device.Common.CEnumDefine.EEditFlag.Modified
                Return V611.Device.Common.CEnumDefine.EEditFlag.Modified
            Case V50.Device.Common.CEnumDefine.EEditFlag.Appended
                Return V611.Device.Common.CEnumDefine.EEditFlag.Appended
            Case V50.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return V611.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case V50.Device.Common.CEnumDefine.EEditFlag.Registered
                Return V611.Device.Common.CEnumDefine.EEditFlag.Registered
            Case V50.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return V611.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case V50.Device.Common.CEnumDefine.EEditFlag.OnError
                Return V611.Device.Common.CEnumDefine.EEditFlag.OnError
            Case V50.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return V611.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
        ' A value matching no Case reaches here with newEditFlag never assigned, so the V611
        ' enum's default (zero) value is returned.
        Return newEditFlag
    End Function

End Class
End Namespace
