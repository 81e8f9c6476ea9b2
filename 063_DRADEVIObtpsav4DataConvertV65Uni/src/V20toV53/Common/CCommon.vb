Namespace V20toV53.Common
    '''-----------------------------------------------------
    ''' <summary>
    ''' 共通処理クラス
    ''' </summary>
    '''-----------------------------------------------------
    Public Class CCommon

        '''-----------------------------------------------------
        ''' <summary>
        ''' オブジェクトのステータス変換
        ''' </summary>
        ''' <param name="objEditFlag">オブジェクトの現在のステータス</param>
        ''' <returns>オブジェクトのステータス</returns>
        '''-----------------------------------------------------
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag) _
                                                    As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            'メニューに変換不要で戻る

        End Function
    End Class
End Namespace
