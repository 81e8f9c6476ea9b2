' Converts track data from v2 to V345 by chaining the V20-to-V23, V23-to-V30 and V30-to-V345
' converters of the same kind. This covers track-info collections, single entries, track settings,
' type counters and size counters. Control runs innermost first, so each stage sees only the
' previous stage's output, and the final stage decides the result. Creating a collection builds a
' new V345 collection through all three stages. Moving a collection converts the source to V30 and
' then hands it, with the caller's list and start index, to the last stage's move routine, whose
' Integer result is passed back.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30
Imports DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV345
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter

Namespace V20toV345.UserAuth
Public Class CTrack
#Region "CTrackInfoCollection"

    ''' <summary>
    ''' CTrackInfoCollection インスタンス生成
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns>新データ</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection) _
                                                                        As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CTrackInfoCollection
        ' Each inner CreateCollection output is the input of the next. No dest object is involved,
        ' so the returned collection is the one the V30-to-V345 stage produces.
        Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV345.UserAuth.CTrack.CreateCollection( _
                DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)))
    End Function

    ''' <summary>
    ''' CTrackInfoCollection データ移行
    ''' </summary>
    ''' <param name="sourceList">旧データ</param>
    ''' <param name="destList">新データ</param>
    ''' <param name="intStartIndex">開始位置</param>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
                                          ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CTrackInfoCollection, _
                                          ByVal intStartIndex As Integer) As Integer
        ' Only the first two stages build collections here. The V30 collection goes to the last
        ' stage's MoveCollection together with destList and intStartIndex, so where items land and
        ' what the returned Integer means are decided by that method. destList is handed on
        ' exactly as the caller passed it.
        Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV345.UserAuth.CTrack.MoveCollection( _
                DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)), destList, intStartIndex)
    End Function

    ''' <summary>
    ''' CTrackInfo 変換処理
    ''' </summary>
    ''' <param name="source">旧データ</param>
    ''' <param name="dest">新データ</param>
    ''' <returns>新データ</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo, dest As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CTrackInfo
        ' dest is ByVal here, and only the last stage receives it. The first two stages get
        ' Nothing as their dest.
        Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV345.UserAuth.CTrack.ConvertItem( _
            DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)
    End Function

#End Region

#Region "TrackSetting"

    ''' <summary>
    ''' TrackSetting 変換処理
    ''' </summary>
    ''' <param name="source">旧データ</param>
    ''' <param name="dest">新データ</param>
    ''' <returns>新データ</returns>
    ''' <remarks></remarks>
    Public Shared Shadows Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, _
                                                       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTrackSetting) _
                                                                            As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTrackSetting
        ' Both intermediates are Nothing when passed, so the V20-to-V23 and V23-to-V30 steps start
        ' without a prepared track-setting object.
        Dim obj23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = Nothing
        Dim obj30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing
        ' The order is fixed: v2 to V23 to V30 to V345. The caller's dest is used only by the
        ' final step, and its return value is returned.
        Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV345.UserAuth.CTrack.ConvertTrackSetting( _
            DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, obj23), obj30), dest)

    End Function

#End Region

#Region "TypeCounter"

    ''' <summary>
    '''  TypeCounter 変換処理
    ''' </summary>
    ''' <param name="source">旧データ</param>
    ''' <param name="dest">新データ</param>
    ''' <returns>新データ</returns>
    ''' <remarks></remarks>
    Public Shared Shadows Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                                                       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTypeCounter) _
                                                                            As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTypeCounter
        ' Empty intermediate dests for the first two steps of the type-counter chain.
        Dim obj23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
        Dim obj30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
        ' The type counter follows the same three-stage order. Only the V30-to-V345 step sees the
        ' caller's dest.
        Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV345.UserAuth.CTrack.ConvertTypeCounter( _
            DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, obj23), obj30), dest)

    End Function

#End Region


#Region "All Size Counter"

    ''' <summary>
    '''  SizeCounter 変換処理
    ''' </summary>
    ''' <param name="source">旧データ</param>
    ''' <param name="dest">新データ</param>
    ''' <returns>新データ</returns>
    ''' <remarks></remarks>
    Public Shared Shadows Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                                                       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CSizeCounter) _
                                                                            As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CSizeCounter
        ' Empty intermediate dests for the first two steps of the size-counter chain.
        Dim obj23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
        Dim obj30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
        ' The size counter follows the same three-stage order as the type counter, and the last
        ' step's result is returned as is.
        Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV345.UserAuth.CTrack.ConvertSizeCounter( _
            DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, obj23), obj30), dest)

    End Function

#End Region

End Class
End Namespace
