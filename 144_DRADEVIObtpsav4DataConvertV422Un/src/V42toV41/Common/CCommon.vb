' Maps each V42 edit-flag value onto the V41 value of the same name, case by case rather than by
' casting the underlying number.
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine
Imports Vb = DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine
Namespace V42toV41.Common
Public Class CCommon
#Region "EditFlag"
    ''' <summary>
    ''' The seven listed flags (Modified, Appended, Deleted, Registered, NotRegistered, OnError and
    ''' OnErrorDuplicate) each map to their V41 namesake. A value outside them matches no Case, so
    ''' the function ends without a Return and yields the V41 enum's default of zero. For example,
    ''' Deleted in gives Vb Deleted out, whatever numbers either enum assigns.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV42.Device.Common.CEnumDefine.EEditFlag) _
        As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
                Return Vb.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended
                Return Vb.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return Vb.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                Return Vb.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return Vb.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnError
                Return Vb.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return Vb.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
    End Function
#End Region
End Class
End Namespace
