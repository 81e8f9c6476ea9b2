' Maps the v66 edit-state flag enum to the v612 enum member that has the same name, one Case per
' member.
Imports v66 = DRADEVIO.bt.psa.v4.DataObjectV66
Imports v612 = DRADEVIO.bt.psa.v4.DataObjectV612

Namespace V66toV612.Common
Public Class CCommon

#Region "EditFlag"

    ''' <summary>
    ''' Each of the seven listed v66 values returns the v612 member of the same name. A value not
    ''' listed matches no Case, so the function ends without Return and yields the default value of
    ''' the v612 enum.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As v66.Device.Common.CEnumDefine.EEditFlag) As v612.Device.Common.CEnumDefine.EEditFlag

        Select Case objEditFlag
            Case v66.Device.Common.CEnumDefine.EEditFlag.Modified
                Return v612.Device.Common.CEnumDefine.EEditFlag.Modified
            Case v66.Device.Common.CEnumDefine.EEditFlag.Appended
                Return v612.Device.Common.CEnumDefine.EEditFlag.Appended
            Case v66.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return v612.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case v66.Device.Common.CEnumDefine.EEditFlag.Registered
                Return v612.Device.Common.CEnumDefine.EEditFlag.Registered
            Case v66.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return v612.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case v66.Device.Common.CEnumDefine.EEditFlag.OnError
                Return v612.Device.Common.CEnumDefine.EEditFlag.OnError
            Case v66.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return v612.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

    End Function

#End Region

End Class
End Namespace
