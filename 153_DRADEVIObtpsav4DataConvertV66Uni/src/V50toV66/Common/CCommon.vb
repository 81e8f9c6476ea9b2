Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common
''' <summary>
''' [クラスの説明] 
'''	Common設定の変換
'''    UnityObjectVersion50からUnityObjectVersion66へ変換します
''' </summary>
''' <remarks></remarks>
Namespace V50toV66.Common
    ''' <summary>
    ''' Maps edit flags between the V50 and V66 enums.
    ''' </summary>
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
                ' Each member is matched by name, so the mapping holds even if the two enums
                ' number their members differently. A value outside the listed cases reaches End
                ' Function without a Return and yields the enum's default value, zero.
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Add
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Add
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Read
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Read
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Edit
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Edit
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Delete
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Delete
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.System
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.System
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Empty
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Empty
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.SysClear
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.SysClear
            End Select
        End Function
#End Region

    End Class
End Namespace
