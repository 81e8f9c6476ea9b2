' Translates a V72 edit flag into the V34 enumeration member of the same name, with one case for
' each listed member.
Namespace V72toV34.Common
Public Class CCommon
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV72.Device.Common.CEnumDefine.EEditFlag) As DataObjectV34.Device.Common.CEnumDefine.EEditFlag
        Dim enumEditFlag As DataObjectV34.Device.Common.CEnumDefine.EEditFlag

        ' Each of the seven listed V72 flags is mapped by name, so the mapping does not depend on
        ' the two enums sharing numeric values.
        Select Case objEditFlag
            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

        ' Any value not matched above leaves enumEditFlag at its default, so the V34 enum value
        ' zero is returned.
        Return enumEditFlag
    End Function
End Class
End Namespace
