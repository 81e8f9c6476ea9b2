' Converts V30 user-auth tracking data to V20 in two steps. The data covered is track info
' collections, single track info, track settings, type counters and size counters. Each shared
' function first builds a V23 intermediate with DataConvertV64's V30toV23 CTrack converter. It
' then passes that object to DataConvertV23's V23toV20 CTrack converter and returns its result
' unaltered. The V23 object exists only in a local, so there is no shared state and no required
' call order.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter

Namespace V30toV20.UserAuth
    ''' <summary>
    ''' 認証情報 Unityデータ 変換クラス群
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTrack

#Region "CTrackInfoCollection"
        ''' <summary>
        ''' CTrackInfoCollection
        ''' </summary>
        ''' <param name="sourceList">変換元データ</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks>適切な変換後データが存在しない場合、Nothingを返します</remarks>
        Public Shared Function CreateCollection _
        ( _
            ByVal sourceList As DataObjectV30.Device.UserAuth.CTrackInfoCollection _
        ) As CTrackInfoCollection
            ' The V23 collection, empty or Nothing included, is forwarded unchanged to the V20
            ' stage.
            Dim destCollection As DataObjectV23.Device.UserAuth.CTrackInfoCollection = _
            DataConvertV64.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(sourceList)

            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(destCollection)
        End Function

        ''' <summary>
        ''' The caller supplies the V20 list by reference and a start index. The Integer returned is
        ''' whatever the V20 stage's MoveCollection returns.
        ''' </summary>
        Public Shared Function MoveCollection _
        ( _
            ByVal sourceList As DataObjectV30.Device.UserAuth.CTrackInfoCollection, _
            ByRef destList As CTrackInfoCollection, _
            ByVal intStartIndex As Integer _
        ) As Integer
            ' The V23 stage builds a complete new intermediate with CreateCollection rather than a
            ' move, so destList is first touched by the V20 stage.
            Dim tmpCollection As DataObjectV23.Device.UserAuth.CTrackInfoCollection = _
            DataConvertV64.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(sourceList)

            ' intStartIndex is not adjusted: a start index of 2 reaches the V20 MoveCollection as
            ' 2.
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(tmpCollection, destList, intStartIndex)
        End Function

#End Region

#Region "CTrackInfo"
        ''' <summary>
        ''' CTrackInfo
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換後</returns>
        ''' <remarks>nothingの場合、nothingを返す。</remarks>
        Public Shared Function ConvertItem _
        ( _
            ByVal source As DataObjectV30.Device.UserAuth.CTrackInfo, _
            ByVal dest As CTrackInfo _
        ) As CTrackInfo
            ' Nothing is passed as the target, so the V23 stage creates the intermediate and the
            ' caller's dest is kept for the final step.
            Dim tmpData As DataObjectV23.Device.UserAuth.CTrackInfo = _
            DataConvertV64.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(source, Nothing)

            ' dest is ByVal here, so if the V20 stage replaces the object, the caller sees it only
            ' through this return value.
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(tmpData, dest)
        End Function

#End Region

#Region "CTrackSetting"
        ''' <summary>
        ''' CTrackSetting
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換後</returns>
        ''' <remarks>nothingの場合、nothingを返す。</remarks>
        Public Shared Function ConvertTrackSetting _
        ( _
            ByVal source As DataObjectV30.Device.UserAuth.Parameter.CTrackSetting, _
            ByRef dest As CTrackSetting _
        ) As CTrackSetting
            ' The intermediate track setting is created by the V23 stage with no target object.
            Dim destData As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = _
            DataConvertV64.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)

            ' dest is ByRef, so if the V20 stage assigns a new object through a ByRef parameter of
            ' its own, the caller's variable receives it.
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(destData, dest)
        End Function
#End Region

#Region "CTypeCounter"
        ''' <summary>
        ''' CTypeCounter
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換後</returns>
        ''' <remarks>nothingの場合、nothingを返す。</remarks>
        Public Shared Function ConvertTypeCounter _
        ( _
            ByVal source As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, _
            ByRef dest As CTypeCounter _
        ) As CTypeCounter
            ' No counter values are read or altered here; the V23 stage builds the intermediate
            ' from source alone.
            Dim destData As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = _
            DataConvertV64.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)

            ' The caller's dest is used only at this V20 step.
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(destData, dest)
        End Function
#End Region

#Region "CSizeCounter"
        ''' <summary>
        ''' CSizeCounter
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換後</returns>
        ''' <remarks>nothingの場合、nothingを返す。</remarks>
        Public Shared Function ConvertSizeCounter _
        ( _
            ByVal source As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, _
            ByRef dest As CSizeCounter _
        ) As CSizeCounter
            ' As with the type counter, the V23 stage gets Nothing as its target.
            Dim destData As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = _
            DataConvertV64.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)

            ' The V20 result is returned unaltered, so its null handling is that of the V20 stage.
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(destData, dest)
        End Function
#End Region

    End Class

End Namespace
