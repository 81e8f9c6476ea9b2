' Shared helpers for the V30-to-V62 converters. One maps a V30 edit flag to the same-named V62
' flag; the other turns the string-typed V30 switches into the Booleans that V62 stores.
Namespace V30toV62.Common


''' <summary>
''' 共通メソッド
''' </summary>
''' <remarks></remarks>
Public Class CCommon

    ''' <summary>
    ''' 更新区分の設定
    ''' </summary>
    ''' <param name="objEditFlag">sourceで設定されている更新区分</param>
    ''' <returns>編集フラグの値</returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag

        ' Each of the seven listed V30 flags maps to the V62 member of the same name; a value
        ' outside them reaches End Function with no Return, so the V62 enum's default value is
        ' returned.
        Select Case objEditFlag

            Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified

            Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended

            Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Deleted

            Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered

            Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.NotRegistered

            Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.OnError

            Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate

        End Select
    End Function


    ''' <summary>
    ''' 文字列をBool型に変換する
    ''' </summary>
    ''' <param name="strParam"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        ' VB's = comparison treats Nothing as equal to an empty string, so both a missing and a
        ' blank setting read as False.
        If strParam = "" Then
            Return False
        Else
            ' CBool accepts True or False in any letter case and numeric text, so "1" gives True
            ' and "0" gives False; any other text throws InvalidCastException.
            Return CBool(strParam)
        End If
    End Function

End Class

End Namespace
