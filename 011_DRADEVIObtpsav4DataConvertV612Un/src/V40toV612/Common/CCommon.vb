' Holds two small value mappings that the V40-to-V612 converters share. One is a one-to-one
' translation of edit flags between the two versions' enums; the other is a text-to-Boolean
' conversion that treats an empty string as False.
Imports OUTV40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports OUTV612 = DRADEVIO.bt.psa.v4.DataObjectV612
Namespace V40toV612.Common
''' <summary>
''' 共通データの設定を行う
''' </summary>
''' <remarks></remarks>
Public Class CCommon

#Region " 編集フラグの設定 GetEditFlag() "
    ''' <summary>
    ''' 編集フラグを設定する
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As OUTV40.Device.Common.CEnumDefine.EEditFlag _
                                       ) As OUTV612.Device.Common.CEnumDefine.EEditFlag
        ' Each of the seven V40 flags maps to the V612 flag of the same name. Any other value
        ' matches no case, so the function ends without Return and yields the V612 enum's default
        ' value.
        Select Case objEditFlag
            Case OUTV40.Device.Common.CEnumDefine.EEditFlag.Modified
                Return OUTV612.Device.Common.CEnumDefine.EEditFlag.Modified
            Case OUTV40.Device.Common.CEnumDefine.EEditFlag.Appended
                Return OUTV612.Device.Common.CEnumDefine.EEditFlag.Appended
            Case OUTV40.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return OUTV612.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case OUTV40.Device.Common.CEnumDefine.EEditFlag.Registered
                Return OUTV612.Device.Common.CEnumDefine.EEditFlag.Registered
            Case OUTV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return OUTV612.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case OUTV40.Device.Common.CEnumDefine.EEditFlag.OnError
                Return OUTV612.Device.Common.CEnumDefine.EEditFlag.OnError
            Case OUTV40.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return OUTV612.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select


    End Function
#End Region

#Region " Boolean型変換 ChengeBoolean() "
    ''' <summary>
    ''' Boolean型戻し
    ''' </summary>
    ''' <param name="strParam"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        ' Nothing also compares equal to an empty string in Visual Basic, so a missing value gives
        ' False rather than an error.
        If (strParam = "") Then
            Return False ' 値がNULLの場合、False
        Else
            ' CType accepts True or False in any letter case and also numeric text: for example
            ' "1" gives True and "0" gives False. Any other text throws InvalidCastException.
            Return CType(strParam, Boolean)
        End If
    End Function
#End Region


End Class
End Namespace
