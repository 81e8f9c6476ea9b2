' Maps edit-state flags from the V515s enum to the V63 enum member of the same name.
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common


Namespace V515stoV63.Common
Public Class CCommon

    Public Shared Function GetEditFlag(ByVal objEditFlag As CEnumDefine.EEditFlag) As DataObjectV63.Device.Common.CEnumDefine.EEditFlag

        ' Each listed V515s flag maps to the V63 flag of the same name. A value not listed leaves
        ' the Select without reaching a Return, so the function yields the default value of the
        ' V63 enum type.
        Select Case objEditFlag
            Case CEnumDefine.EEditFlag.Modified
                Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Modified
            Case CEnumDefine.EEditFlag.Appended
                Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended
            Case CEnumDefine.EEditFlag.Deleted
                Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case CEnumDefine.EEditFlag.Registered
                Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Registered
            Case CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case CEnumDefine.EEditFlag.OnError
                Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.OnError
            Case CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate







        End Select

    End Function

End Class
End Namespace
