Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common

Namespace V34toV53.Common
    ''' <summary>
    ''' <c>Common</c>用共通クラス.
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Class CCommon

        ''' <summary>
        ''' EDit flagの取得処理
        ''' </summary>
        ''' <param name="objEditFlag">Exist:あり/None:なし/Changed:ありから替わった/Added::なしから替わった</param>
        ''' <returns><c>CEnumDefine.EEditFlag</c></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV34.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            ' Maps each V34 flag to the V53 flag of the same name. A value not listed falls out of
            ' the Select, and the function then returns the V53 enum's zero value.
            Select Case objEditFlag
                '追加の時
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Added
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Added
                    '変更なしの時
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.None
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.None
                    '変更ありの時
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Changed
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Changed
                    '存在する時
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Exist
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Exist
                    '削除
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                    '削除時に格納されていた領域
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.DeleteExist
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.DeleteExist
                    '元に戻す時に格納されていた領域
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.ReturnExist
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.ReturnExist
            End Select
        End Function

        ''' <summary>
        ''' 文字列"True"か"False"からBooleanへの変換をおこなう
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In VB a Nothing string also equals "", so unset text and empty text both give
            ' Nothing as Boolean, which is False. That is the same result as "False".
            If strParam = "" Then
                Return Nothing
            End If
            ' Text that cannot be read as a Boolean throws InvalidCastException.
            Return CType(strParam, Boolean)
        End Function

    End Class
End Namespace
