' Translates an edit-state flag from the version 50 enum to the version 66 enum member of the same
' name.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common
''' <summary>
''' [クラスの説明] 
'''	Common設定の変換
'''    UnityObjectVersion50からUnityObjectVersion66へ変換します
''' </summary>
''' <remarks></remarks>
Namespace V50toV66.Common
    Public Class CCommon

#Region "メンバー関数 公開"

        ''' <summary>
        ''' [メソッドの説明] 
        '''	取得FlagをObjectVersion50からObjectVersion66へ変換します。
        ''' [備考]
        ''' </summary>
        ''' <param name="objEditFlag">ObjectVersion50の取得Flag</param>
        ''' <returns>ObjectVersion66の取得Flag</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV50.Device.Common.CEnumDefine.EEditFlag) As DataObjectV66.Device.Common.CEnumDefine.EEditFlag
            '取得フラグの設定
            Select Case objEditFlag
                ' Each of the seven V50 members maps to the V66 member with the same name,
                ' regardless of underlying numbers; for example, Deleted gives Deleted. A value
                ' outside these seven matches no Case and the function ends without a Return.
                ' Visual Basic then returns the default of the V66 enum, its zero value.
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function
#End Region

    End Class
End Namespace
