' Shared helpers for the V30-to-V53 converters. One maps the edit-state enum member by member, and
' the other turns the text flags of the V30 model into Boolean values.
Namespace V30toV53.Common
    ''' <summary>
    ''' 入力データから出力データへ変換するクラス
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        ''' EditFlag列挙定義（3.0→4.0）の変換
        ''' </summary>
        ''' <param name="objEditFlag">3.0</param>
        ''' <returns>4.0</returns>
        ''' <remarks>
        ''' 3.0に存在しない場合は４.0のデフォルト値を返却する
        ''' </remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            ' Each V30 member maps to the V53 member of the same name. Any other value, such as an
            ' integer cast to the enum, falls to the Else branch and returns Nothing, which for an
            ' enum is its default value rather than an error.
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Case Else
                    Return Nothing
            End Select
        End Function

        ''' <summary>
        ''' Booleanに変更する
        ''' </summary>
        ''' <param name="strParam">入力データ</param>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' Nothing also takes this branch, because VB string equality treats Nothing as equal
            ' to an empty string, so missing text reads as False.
            If (strParam = "") Then
                Return False
            Else
                ' CBool accepts text such as "True" or "False", and numeric text, where "0" gives
                ' False and any other number True. Other text throws InvalidCastException, which
                ' the shown callers do not catch.
                Return CBool(strParam)
            End If
        End Function
    End Class
End Namespace
