' Maps the V50 edit-flag enumeration onto the V40 one member by member, for converters that need
' to carry an item's edit state across versions.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common

Namespace V50toV40.Common
Public Class CCommon

#Region "GetEditFlag"
    ''' <summary>
    ''' Each of the seven V50 members listed maps to the V40 member with the same name. Any other
    ''' value falls through the Select Case.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag
        Dim ReturnEditFlag As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag

        Select Case objEditFlag
            Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
        ' Reached only for values not listed above. ReturnEditFlag is never assigned, so this
        ' returns the V40 enum's default, zero-valued member.
        Return ReturnEditFlag
    End Function
#End Region

End Class
End Namespace
