' Maps a V42 edit flag to the V63 edit flag of the same name, one Case per member, so the result
' depends on member names rather than their underlying numbers.
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common

Namespace V42toV63.Common
Public Class CCommon
    Public Shared Function GetEditFlag(objEditFlag As DataObjectV42.Device.Common.CEnumDefine.EEditFlag) As DataObjectV63.Device.Common.CEnumDefine.EEditFlag
        ' A value matching no Case falls out of the Select, and the function returns the V63
        ' enum's default value, because Visual Basic returns the return type's default when no
        ' Return runs.
        Select Case objEditFlag
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
    End Function

End Class
End Namespace
