' Maps a V50 edit flag to the V30 edit flag of the same name, with one Case for each of the seven
' listed values.
Option Strict On
Option Explicit On
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine
Namespace V50toV30.Common
Public Class CCommon

    Public Shared Function GetEditFlag( _
           ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag) As  _
           DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
        ' A V50 value outside the seven listed cases falls through the Select. The function then
        ' reaches End Function without a Return, and in VB that returns the default value of the
        ' V30 enum type.
        Select Case objEditFlag
            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended
                Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered
                Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnError
                Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
    End Function

End Class
End Namespace
