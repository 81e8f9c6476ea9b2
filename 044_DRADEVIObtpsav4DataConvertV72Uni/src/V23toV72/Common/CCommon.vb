' Holds two small helpers for V23-to-V72 conversion: one maps the V23 edit-flag enum to the V72
' one by member name, the other turns a setting string into a Boolean.
Imports DRADEVIO.bt.psa.v4.DataConvertV72
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common
Namespace V23toV72.Common
Public Class CCommon

    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag

        ' Each of the seven listed V23 members maps to the V72 member of the same name. Any other
        ' value leaves the Select without a Return, so the function yields the default of the V72
        ' enum, the value 0.
        Select Case objEditFlag
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                Return v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
                Return v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                Return v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
                Return v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnError
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

    End Function
    ''' <summary>
    ''' 値を変換する
    ''' </summary>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

        ' An empty string, or Nothing under VB string comparison, gives False without calling
        ' CBool. Otherwise CBool parses the text, so "True" or "1" give True, "0" gives False, and
        ' "abc" throws InvalidCastException.
        If strParam = "" Then
            Return False
        Else
            Return CBool(strParam)
        End If
    End Function
End Class
End Namespace
