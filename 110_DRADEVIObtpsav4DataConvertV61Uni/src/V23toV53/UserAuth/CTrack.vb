' Converts V2.3 user-auth tracking data into its V5.3 form: track info items and collections,
' track settings, type counters and size counters. It copies no field itself. Every method runs
' two stages in a fixed order. The V23toV30 converter first turns the input into a V3.0 object,
' and that result goes to the matching V30toV53 converter, whose return value is handed back
' unchanged. The class holds no state, so its methods can be called in any order. The caller's
' destination is given only to the second stage; where the first stage takes a destination, it
' gets Nothing.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V30toV53.UserAuth

Namespace V23toV53.UserAuth
	''' --------------------------------------------------------------------------------
    ''' <summary>
	''' 過去のDeviceCTrackもしくは、UserAuthParameter名前空間のClassをDeviceCTrackに変換します。
	''' </summary>
	''' <remarks>
    ''' [2008/12/02]新規作成 CTrack.vb 
    ''' </remarks>
    ''' --------------------------------------------------------------------------------
    Public Class CTrack

#Region "CTrack"
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' 追跡情報のコレクションへ変換します
        ''' </summary>
        ''' <param name="sourceList">追跡情報のコレクション(V23)</param>
        ''' <returns>追跡情報のコレクション(V53)</returns>
        ''' -----------------------------------------------------------------------------
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV23.Device.UserAuth.CTrackInfoCollection) As DataObjectV53.Device.UserAuth.CTrackInfoCollection
            ' The inner call runs first and builds a whole V3.0 collection from sourceList. The
            ' outer call then builds the V5.3 collection from it. No V2.3 item reaches the V5.3
            ' converter directly, and whatever the V3.0 stage yields for an empty or Nothing list
            ' is what the second stage sees.
            Return (V30toV53.UserAuth.CTrack.CreateCollection(V23toV30.UserAuth.CTrack.CreateCollection(sourceList)))
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' 既存のコレクションへコレクションを移動する
        ''' </summary>
        ''' <param name="sourceList">変換元オブジェクト</param>
        ''' <param name="destList">変換先オブジェクト(移送先)</param>
        ''' <param name="intStartIndex">挿入先の位置</param>
        ''' <returns>挿入したオブジェクトのIndex</returns>
        ''' -----------------------------------------------------------------------------
        Public Shared Function MoveCollection( _
            ByVal sourceList As DataObjectV23.Device.UserAuth.CTrackInfoCollection, _
            ByRef destList As DataObjectV53.Device.UserAuth.CTrackInfoCollection, _
            ByVal intStartIndex As Integer) As Integer

            ' The whole V2.3 list is converted into a fresh V3.0 collection before anything is
            ' inserted. The V30toV53 stage receives destList and intStartIndex untouched, so where
            ' the items land and the returned Integer are decided entirely by that stage.
            Return (V30toV53.UserAuth.CTrack.MoveCollection(V23toV30.UserAuth.CTrack.CreateCollection(sourceList), destList, intStartIndex))
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' 追跡情報へ変換する
        ''' </summary>
        ''' <param name="source">変換元オブジェクト(V23)</param>
        ''' <param name="dest">変換先オブジェクト(V53)</param>
        ''' <returns>追跡情報</returns>
        ''' -----------------------------------------------------------------------------
        Public Overloads Shared Function ConvertItem( _
            ByVal source As DataObjectV23.Device.UserAuth.CTrackInfo, _
            ByVal dest As DataObjectV53.Device.UserAuth.CTrackInfo) As DataObjectV53.Device.UserAuth.CTrackInfo

            ' Nothing is passed as the first stage's destination, so the V3.0 intermediate is
            ' whatever that stage returns. The caller's dest is used only by the V30toV53 step.
            Return (V30toV53.UserAuth.CTrack.ConvertItem(V23toV30.UserAuth.CTrack.ConvertItem(source, Nothing), dest))
        End Function
#End Region

#Region "UserAuthParameter"

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' 過去のデータオブジェクトから追跡情報設定変換する
        ''' </summary>
        ''' <param name="source">変換元オブジェクト(UserAuth.Parameter~)(VER2.3)</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>DeviceCTrack.Parameter~</returns>
        ''' -----------------------------------------------------------------------------
        Public Overloads Shared Function ConvertTrackSetting( _
            ByVal source As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, _
            ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting _
            ) As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting

            ' tmpSetting holds the same value as source and is read only by the next line's first
            ' stage.
            Dim tmpSetting As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = source
			' dest is ByRef here and is handed on as is to the V30toV53 step; the V23toV30 step
			' gets Nothing instead, so its return value is the only link between the two stages.
			Return (V30toV53.UserAuth.CTrack.ConvertTrackSetting(V23toV30.UserAuth.CTrack.ConvertTrackSetting(tmpSetting, Nothing), dest))
		End Function

        ''' <summary>
        ''' 過去のデータオブジェクトから回数情報変換する
        ''' </summary>
        ''' <param name="source">変換元オブジェクト(UserAuth.Parameter~)(VER2.3)</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>DeviceCTrack.Parameter~</returns>
        Public Overloads Shared Function ConvertTypeCounter( _
            ByVal source As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
            ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter _
            ) As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter

            ' Same local as in ConvertTrackSetting: it refers to source and is read only once, by
            ' the first stage below.
            Dim tmpSetting As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = source
			' Converts the V2.3 type counter to V3.0 with no destination, then to V5.3 into dest.
			' The counter values seen by the second stage are whatever the first stage produced.
			Return (V30toV53.UserAuth.CTrack.ConvertTypeCounter(V23toV30.UserAuth.CTrack.ConvertTypeCounter(tmpSetting, Nothing), dest))
        End Function

        ''' <summary>
        ''' 過去のデータオブジェクトからサイズ情報変換する
        ''' </summary>
        ''' <param name="source">変換元オブジェクト(UserAuth.Parameter~)(VER2.3)</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>DeviceCTrack.Parameter~</returns>
        Public Overloads Shared Function ConvertSizeCounter( _
            ByVal source As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
            ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter _
            ) As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter

            ' The local holds source unchanged and is passed only to the V23toV30 size-counter
            ' converter.
            Dim tmpSetting As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = source
			' Two-stage size-counter conversion: V2.3 to V3.0 without a destination, then V3.0 to
			' V5.3 using the caller's dest. The result of the second stage is returned as is.
			Return (V30toV53.UserAuth.CTrack.ConvertSizeCounter(V23toV30.UserAuth.CTrack.ConvertSizeCounter(tmpSetting, Nothing), dest))
        End Function

#End Region

	End Class
End Namespace
