' Shared helpers for the V40-to-V62 converters: one maps edit flags between the two enum versions,
' and one turns the V40 string-valued switches into Booleans.
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports V62 = DRADEVIO.bt.psa.v4.DataObjectV62

Namespace V40toV62.Common
Public Class CCommon

    ''' <summary>
    ''' 編集フラグを変換する
    ''' </summary>
    ''' <param name="objEditFlag"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As V40.Device.Common.CEnumDefine.EEditFlag) As V62.Device.Common.CEnumDefine.EEditFlag

        ' Each V40 flag maps to the V62 flag of the same name. A value outside these seven cases
        ' falls through, and the function then returns the V62 enum's default (zero) value.
        Select Case objEditFlag
            Case V40.Device.Common.CEnumDefine.EEditFlag.Modified
                Return V62.Device.Common.CEnumDefine.EEditFlag.Modified

            Case V40.Device.Common.CEnumDefine.EEditFlag.Appended
                Return V62.Device.Common.CEnumDefine.EEditFlag.Appended

            Case V40.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return V62.Device.Common.CEnumDefine.EEditFlag.Deleted

            Case V40.Device.Common.CEnumDefine.EEditFlag.Registered
                Return V62.Device.Common.CEnumDefine.EEditFlag.Registered

            Case V40.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return V62.Device.Common.CEnumDefine.EEditFlag.NotRegistered

            Case V40.Device.Common.CEnumDefine.EEditFlag.OnError
                Return V62.Device.Common.CEnumDefine.EEditFlag.OnError

            Case V40.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return V62.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate

        End Select

    End Function
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        ' An empty string gives False, and so does Nothing, because VB compares it equal to "".
        ' Other text goes to CBool, so "True" gives True and "0" gives False; text it cannot
        ' convert raises InvalidCastException.
        If strParam = "" Then
            Return False
        End If
        Return CBool(strParam)
    End Function

End Class
End Namespace
