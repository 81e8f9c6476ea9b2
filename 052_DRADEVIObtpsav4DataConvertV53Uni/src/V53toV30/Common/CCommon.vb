' Maps the V53 edit flag enum to the V30 one, member by member.
Namespace V53toV30.Common
Public Class CCommon

    ''' <summary>
    ''' Each of the seven listed V53 members returns the V30 member with the same name, so the
    ''' mapping goes by name, not by numeric value.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag) As v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag

        Dim Ret As v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
            Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
            Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
            Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
                Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnError
            Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
        ' This line is reached only for a V53 value that is not listed above. Ret is never
        ' assigned, so the result is the V30 enum's default, the value zero.
        Return Ret
    End Function

End Class
End Namespace
