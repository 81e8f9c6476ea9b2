' Translates shared values from the V34 data objects to their V53 counterparts for the conversion
' classes in this namespace. GetEditFlag maps the edit-flag enum member by member. ChengeBoolean
' turns the string flags of V34 objects into Booleans. The user-authentication converter calls
' both for many of the fields it copies.
Namespace V34toV53.Common
''' <summary>
''' 変換プログラムで使用する共通処理を定義したクラスです。
''' </summary>
Public Class CCommon

#Region "データ変換処理"
    ''' <summary>
    ''' 編集フラグの変換
    ''' </summary>
    ''' <param name="objEditFlag">直前バージョンの編集フラグデータ</param>
    ''' <returns>現行バージョンの編集フラグデータ</returns>
    Public Shared Function GetEditFlag( _
            ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag _
            ) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag

        ' Each V34 member maps to the V53 member of the same name. A value outside these seven
        ' cases falls out of the Select, and the function then returns the default value of the
        ' V53 enum type.
        Select Case objEditFlag
            Case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
    End Function

    ''' <summary>
    ''' 文字列型データをBoolean型データへ変換する処理
    ''' </summary>
    ''' <param name="strParam">文字列型のBoolean値</param>
    ''' <returns>Boolean型のBoolean値</returns>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

        ' Nothing compares equal to an empty string in Visual Basic, so both give False. Any other
        ' text goes to CBool, which accepts True or False in any letter case and numeric text
        ' (nonzero is True), and throws InvalidCastException for anything else.
        If strParam = "" Then
            Return False
        Else
            Return CBool(strParam)
        End If
    End Function
#End Region

End Class
End Namespace
