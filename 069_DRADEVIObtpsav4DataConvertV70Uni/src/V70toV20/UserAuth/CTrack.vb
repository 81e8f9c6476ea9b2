' Converts V70 user-authentication tracking data to the V20 format by chaining three converters:
' V70toV30, then V30toV23, then V23toV20, with each stage's output feeding the next. Every public
' method mirrors one method of those converters and maps no fields itself, so a change to what
' gets copied belongs in the stage converters. The intermediate stages always receive Nothing as
' their destination, so only the final V23toV20 call sees the caller's destination object or list.
' The methods share no state and can be called in any order.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter

Namespace V70toV20.UserAuth
''' <summary>
''' 追跡管理情報変換クラス
''' </summary>
''' <remarks></remarks>
Public Class CTrack
	''' <summary>
	''' 追跡管理情報コレクション　コピー
	''' </summary>
	''' <param name="sourceList">コピー元追跡管理情報コレクション</param>
	''' <returns>コピー先追跡管理情報コレクション</returns>
	''' <remarks></remarks>
	Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection
		' Each nested call produces a new collection, first V30 and then V23, and the V20
		' collection built by the last stage is returned.
		Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(V30toV23.UserAuth.CTrack.CreateCollection(V70toV30.UserAuth.CTrack.CreateCollection(sourceList)))
	End Function

	''' <summary>
	''' 追跡管理情報コレクションコピー
	''' </summary>
	''' <param name="sourceList">コピー元追跡管理情報コレクション</param>
	''' <param name="destList">コピー先追跡管理情報コレクション</param>
	''' <param name="intStartIndex">コピー開始Index</param>
	''' <returns>コピー件数</returns>
	''' <remarks></remarks>
	Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.CTrackInfoCollection, _
													 ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
													 ByVal intStartIndex As Integer) As Integer
		' Only the last step places data into destList. The first two stages still build whole new
		' collections, and intStartIndex goes unchanged to the V23toV20 MoveCollection, whose
		' result is returned as is.
		Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(V30toV23.UserAuth.CTrack.CreateCollection(V70toV30.UserAuth.CTrack.CreateCollection(sourceList)), destList, intStartIndex)
	End Function

	''' <summary>
	''' 追跡管理情報コピー
	''' </summary>
	''' <param name="source">コピー元追跡管理情報</param>
	''' <param name="dest">コピー先追跡管理情報</param>
	''' <returns>追跡管理情報</returns>
	''' <remarks></remarks>
	Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo
		' Unlike the other methods here, dest is taken ByVal, so the caller's variable is never
		' reassigned. Read the converted item from the return value.
		Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(V30toV23.UserAuth.CTrack.ConvertItem(V70toV30.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)
	End Function

	''' <summary>
    ''' 　トラック設定　コピー
	''' </summary>
    ''' <param name="source">コピー元 トラック設定</param>
    ''' <param name="dest">コピー先 トラック設定</param>
    ''' <returns>コピー先 トラック設定</returns>
	''' <remarks></remarks>
    Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting

        ' The V70 setting passes through V30 and V23 objects that the stages produce. Only the
        ' V23toV20 call receives dest, ByRef, so that stage can replace the caller's variable.
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(V30toV23.UserAuth.CTrack.ConvertTrackSetting(V70toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing), dest)
	End Function

	''' <summary>
    ''' カウンタ履歴リスト(タイプ別課金カウンタ)　コピー
	''' </summary>
    ''' <param name="source">コピー元　カウンタ履歴リスト(タイプ別課金カウンタ)</param>
    ''' <param name="dest">コピー先　カウンタ履歴リスト(タイプ別課金カウンタ)</param>
    ''' <returns>コピー先　カウンタ履歴リスト(タイプ別課金カウンタ)</returns>
	''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter

        ' This is the same three-stage chain, applied to the type-based counter history, and no
        ' fields are mapped here.
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(V30toV23.UserAuth.CTrack.ConvertTypeCounter(V70toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing), dest)
	End Function

	''' <summary>
    ''' カウンタ履歴リスト(サイズ別課金カウンタ)　コピー
	''' </summary>
    ''' <param name="source">コピー元　カウンタ履歴リスト(サイズ別課金カウンタ)</param>
    ''' <param name="dest">コピー先　カウンタ履歴リスト(サイズ別課金カウンタ)</param>
    ''' <returns>コピー先　カウンタ履歴リスト(サイズ別課金カウンタ)</returns>
	''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter

        ' This is the same chain as the type counter, applied to the size-based counter history.
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(V30toV23.UserAuth.CTrack.ConvertSizeCounter(V70toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing), dest)

	End Function

End Class
End Namespace
