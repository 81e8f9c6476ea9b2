' Maps each of the seven V41 edit-flag values to the V51 value of the same name.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common
Imports V41 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports V51 = DRADEVIO.bt.psa.v4.DataObjectV51

Namespace V41tov51.Common
Public Class CCommon
    ''' <summary>
    ''' A value outside the seven listed cases matches no branch, so the function falls through and
    ''' returns the V51 enum's zero value, following VB's default for an unassigned function result.
    ''' </summary>
    Public Shared Function GetEditFlag( _
      ByVal objEditFlag As DataObjectV41.Device.Common.CEnumDefine.EEditFlag _
      ) As DataObjectV51.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case V41.Device.Common.CEnumDefine.EEditFlag.Modified
                Return V51.Device.Common.CEnumDefine.EEditFlag.Modified
            Case V41.Device.Common.CEnumDefine.EEditFlag.Appended
                Return V51.Device.Common.CEnumDefine.EEditFlag.Appended
            Case V41.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return V51.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case V41.Device.Common.CEnumDefine.EEditFlag.Registered
                Return V51.Device.Common.CEnumDefine.EEditFlag.Registered
            Case V41.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return V51.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case V41.Device.Common.CEnumDefine.EEditFlag.OnError
                Return V51.Device.Common.CEnumDefine.EEditFlag.OnError
            Case V41.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return V51.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
    End Function
End Class
End Namespace
