' Translates edit-state flags from the V62 data model to the V71 one, case by case, for converters
' that carry an edit state across versions.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV62


Namespace V62toV71.Common
Public Class CCommon

#Region "Const"
#End Region

#Region "Enum"
#End Region

#Region "Member"
#End Region

#Region "Construct"
#End Region

#Region "Function"

    ''' <summary>
    ''' Each of the seven listed V62 flags maps to the V71 member of the same name; for example,
    ''' Appended gives Appended.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As v4.dataobjectv62.device.common.cenumdefine.eeditflag) As v4.dataobjectv71.device.common.cenumdefine.eeditflag
        Select Case objEditFlag
            Case dataobjectv62.Device.Common.CEnumDefine.EEditFlag.Modified
                Return v4.dataobjectv71.Device.Common.CEnumDefine.EEditFlag.Modified
            Case dataobjectv62.Device.Common.CEnumDefine.EEditFlag.Appended
                Return v4.dataobjectv71.Device.Common.CEnumDefine.EEditFlag.Appended
            Case dataobjectv62.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return v4.dataobjectv71.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case dataobjectv62.Device.Common.CEnumDefine.EEditFlag.Registered
                Return v4.dataobjectv71.Device.Common.CEnumDefine.EEditFlag.Registered
            Case dataobjectv62.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return v4.dataobjectv71.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case dataobjectv62.Device.Common.CEnumDefine.EEditFlag.OnError
                Return v4.dataobjectv71.Device.Common.CEnumDefine.EEditFlag.OnError
            Case dataobjectv62.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return v4.dataobjectv71.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
        ' A value outside the seven cases falls through to here. Returning Nothing from an
        ' enum-returning function yields the enum's zero value rather than raising an error.
        Return Nothing
    End Function

#End Region

#Region "Event"
#End Region

End Class
End Namespace
