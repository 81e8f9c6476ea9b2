' Translates the V55 edit-state enumeration into the V422 one member by member, matching by name,
' so the result does not depend on the two enums' underlying numbers.
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine

Namespace V55toV422.Common
Public Class CCommon

    ''' <summary>
    ''' Each of the seven listed flags maps to the V422 member of the same name. A value that
    ''' matches no case leaves the Select without reaching a Return, so the function yields the V422
    ''' enum's default value, numeric zero, rather than throwing.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV55.Device.Common.CEnumDefine.EEditFlag) As DataObjectV422.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
    End Function

End Class
End Namespace
