' Maps V55 edit-state flags onto the V401 enumeration member by member, so an item's edit state
' keeps its meaning across the two models.
Imports v401_Com = DRADEVIO.bt.psa.v4.DataObjectV401
Imports v4_Com = DRADEVIO.bt.psa.v4.DataObjectV55

Namespace V55toV401.Common
Public Class CCommon

    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag) _
               As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag

        ' Each known V55 member maps to the V401 member of the same name. The match is by member,
        ' not by numeric value, so the two enums need not number their members alike.
        Select Case objEditFlag
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            Case Else
                ' Returning Nothing from a function typed as an enum yields that enum's default
                ' value, zero. An unlisted input therefore raises no error and comes back as the
                ' V401 value zero.
                Return Nothing
        End Select
    End Function

End Class
End Namespace
