Imports DRADEVIO.bt.psa.v4
Imports CONVERTV42_V34_Auth = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V34toV42.UserAuth

Namespace V34toV42.UserAuth

#Region "CTrack"

    ''' <summary>
    ''' Account-tracking converter for V34 to V42. Each member forwards to the class of the same
    ''' name behind CONVERTV42_V34_Auth and adds no checks of its own. Empty, null or duplicate
    ''' entries are handled only by that target.
    ''' </summary>
    Public Class CTrack

#Region "Create"

        '----------------------------------------------------------------------------------------------
        'メソッド名 : CTrack.CreateCollection()
        '機能：CTrackコレクションの生成
        'メソッド
        'パラメータ：CTrackコレクション            sourceList  生成元リスト
        '戻り値　：CTrackコレクション  生成したリストコレクション
        '例　　　: list = CTrack.CreateCollection(list)
        '特記事項：
        '----------------------------------------------------------------------------------------------
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV34.Device.UserAuth.CTrackInfoCollection) As DataObjectV42.Device.UserAuth.CTrackInfoCollection
            ' Returns a collection produced by the callee. Use MoveCollection when entries must go
            ' into a list the caller already holds.
            Return CONVERTV42_V34_Auth.CTrack.CreateCollection(sourceList)
        End Function

#End Region

#Region "Move"

        '----------------------------------------------------------------------------------------------
        'メソッド名 : CTrack.MoveCollection()
        '機能：CTrackコレクションの変換
        'メソッド
        'パラメータ：CTrackコレクション      　  sourceList     変換元リスト
        '            ByRef CTrackコレクション         destList    変換先リスト
        '            ByVal Integer        intStartIndex 変換先のスタートインデックス（コーピー時使用)
        '戻り値　：int  変換件数
        '例　　　: intTotalMoveCount = CTrack.MoveCollection(sourcelist, destList, intStartIndex)
        '特記事項：
        '----------------------------------------------------------------------------------------------
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV34.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV42.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' destList is ByRef, so a collection the callee allocates or swaps in is what the
            ' caller holds afterwards. intStartIndex and the returned count pass through
            ' untouched, with no range check here.
            Return CONVERTV42_V34_Auth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
        End Function

#End Region

#Region "ConvertItem"
        '----------------------------------------------------------------------------------------------
        'メソッド名 : CTrack.ConvertItem()
        '機能：正規化データクラスから正規化データクラスへの変換
        'メソッド
        'パラメータ：CTrackInfo source 変換元
        '            CTrackInfo dest    変換先
        '戻り値　：CTrackInfo  変換後データ
        '例　　　: dist = CTrack.ConvertItem(Data,dist)
        '特記事項：
        '----------------------------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV42.Device.UserAuth.CTrackInfo) As DataObjectV42.Device.UserAuth.CTrackInfo
            ' Unlike the other converters in this class, dest is ByVal. A replacement instance
            ' made by the callee is not written back to the caller's variable, so use the return
            ' value.
            Return CONVERTV42_V34_Auth.CTrack.ConvertItem(source, dest)
        End Function

#End Region

#Region "ConvertTrackSetting"
        '----------------------------------------------------------------------------------------------
        'メソッド名 : CTrack.ConvertTrackSetting()
        '機能：正規化データクラスから正規化データクラスへの変換
        'メソッド
        'パラメータ：CTrackSetting source 変換元
        '            CTrackSetting dest    変換先
        '戻り値　：CTrackSetting  変換後データ
        '例　　　: dist = CTrack.ConvertTrackSetting(Data,dist)
        '特記事項：
        '----------------------------------------------------------------------------------------------
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV42.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV42.Device.UserAuth.Parameter.CTrackSetting
            ' Converts the tracking parameters from the Parameter namespace. This is separate from
            ' the per-entry conversion in ConvertItem.
            Return CONVERTV42_V34_Auth.CTrack.ConvertTrackSetting(source, dest)
        End Function

#End Region

#Region "ConvertTypeCounter"
        '----------------------------------------------------------------------------------------------
        'メソッド名 : CTrack.ConvertTypeCounter()
        '機能：正規化データクラスから正規化データクラスへの変換
        'メソッド
        'パラメータ：CTypeCounter source 変換元
        '            CTypeCounter dest    変換先
        '戻り値　：CTypeCounter  変換後データ
        '例　　　: dist = CTrack.ConvertTypeCounter(Data,dist)
        '特記事項：
        '----------------------------------------------------------------------------------------------
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV42.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV42.Device.UserAuth.Parameter.CTypeCounter
            ' Type counters and size counters are converted by separate calls. Callers needing
            ' both must make both.
            Return CONVERTV42_V34_Auth.CTrack.ConvertTypeCounter(source, dest)
        End Function

        '----------------------------------------------------------------------------------------------
        'メソッド名 : CTrack.ConvertSizeCounter()
        '機能：正規化データクラスから正規化データクラスへの変換
        'メソッド
        'パラメータ：CSizeCounter source 変換元
        '            CSizeCounter dest    変換先
        '戻り値　：CSizeCounter  変換後データ
        '例　　　: dist = CTrack.ConvertSizeCounter(Data,dist)
        '特記事項：
        '----------------------------------------------------------------------------------------------
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV42.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV42.Device.UserAuth.Parameter.CSizeCounter
            ' dest is ByRef, as in ConvertTypeCounter, so a substituted instance reaches the
            ' caller.
            Return CONVERTV42_V34_Auth.CTrack.ConvertSizeCounter(source, dest)
        End Function

#End Region

    End Class

#End Region

End Namespace
