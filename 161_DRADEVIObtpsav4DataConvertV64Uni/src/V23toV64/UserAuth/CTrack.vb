' Converts V23 user-auth tracking data to the V64 object model in two steps. The data covered is
' track info collections, single track info, track settings, type counters and size counters. Each
' shared function first turns the V23 object into its V30 counterpart with DataConvertV30's
' V23toV30 CTrack converter. It then hands that V30 object to DataConvertV64's V30toV64 CTrack
' converter and returns that converter's result unaltered. The V30 object lives only in a local
' variable, so the class keeps no state and its functions can be called in any order.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter

Namespace V23toV64.UserAuth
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
            ByVal sourceList As DataObjectV23.Device.UserAuth.CTrackInfoCollection _
        ) As CTrackInfoCollection
            ' The first stage gets only the source list, and its V30 result is passed on as is, so
            ' an empty or Nothing intermediate reaches the V64 stage unchanged.
            Dim destCollection As DataObjectV30.Device.UserAuth.CTrackInfoCollection = _
            DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)

            Return DataConvertV64.UnityToUnity.V30toV64.UserAuth.CTrack.CreateCollection(destCollection)
        End Function

        ''' <summary>
        ''' Unlike CreateCollection, the caller supplies the V64 list by reference and a start
        ''' index. The Integer returned is whatever the V64 stage's MoveCollection returns.
        ''' </summary>
        Public Shared Function MoveCollection _
        ( _
            ByVal sourceList As DataObjectV23.Device.UserAuth.CTrackInfoCollection, _
            ByRef destList As CTrackInfoCollection, _
            ByVal intStartIndex As Integer _
        ) As Integer
            ' The V30 stage builds a complete new intermediate with CreateCollection rather than
            ' moving into an existing list, so destList is first written by the V64 stage.
            Dim tmpCollection As DataObjectV30.Device.UserAuth.CTrackInfoCollection = _
            DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)

            ' intStartIndex is forwarded as given: a start index of 3 reaches the V64
            ' MoveCollection as 3, with no adjustment for the intermediate collection.
            Return DataConvertV64.UnityToUnity.V30toV64.UserAuth.CTrack.MoveCollection(tmpCollection, destList, intStartIndex)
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
            ByVal source As DataObjectV23.Device.UserAuth.CTrackInfo, _
            ByVal dest As CTrackInfo _
        ) As CTrackInfo
            ' Nothing is passed as the target, so the V30 stage makes its own intermediate and the
            ' caller's dest is kept for the final stage.
            Dim tmpData As DataObjectV30.Device.UserAuth.CTrackInfo = _
            DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, Nothing)

            ' dest is ByVal here, so if the V64 stage replaces the object, the caller sees the
            ' replacement only through this return value, not through its own variable.
            Return DataConvertV64.UnityToUnity.V30toV64.UserAuth.CTrack.ConvertItem(tmpData, dest)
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
            ByVal source As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, _
            ByRef dest As CTrackSetting _
        ) As CTrackSetting
            ' Same two-step pattern as ConvertItem: a fresh V30 track setting is built from source
            ' with no target object.
            Dim destData As DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = _
            DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)

            ' dest is ByRef, so if the V64 stage also takes it ByRef and assigns a new object, the
            ' caller's variable receives that object as well as the return value.
            Return DataConvertV64.UnityToUnity.V30toV64.UserAuth.CTrack.ConvertTrackSetting(destData, dest)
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
            ByVal source As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
            ByRef dest As CTypeCounter _
        ) As CTypeCounter
            ' This method reads and changes no counter values itself; the V30 stage builds the
            ' intermediate counter from source alone.
            Dim destData As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = _
            DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)

            ' The caller's dest is used only here, at the V64 stage.
            Return DataConvertV64.UnityToUnity.V30toV64.UserAuth.CTrack.ConvertTypeCounter(destData, dest)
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
            ByVal source As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
            ByRef dest As CSizeCounter _
        ) As CSizeCounter
            ' As with the type counter, the intermediate is created by the V30 stage with no
            ' target object.
            Dim destData As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = _
            DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)

            ' The V64 result is returned unaltered, so null handling follows the V64 stage.
            Return DataConvertV64.UnityToUnity.V30toV64.UserAuth.CTrack.ConvertSizeCounter(destData, dest)
        End Function
#End Region

    End Class

End Namespace
