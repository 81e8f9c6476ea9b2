Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports Param = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter

Namespace V20toV53.UserAuth

''' <summary>
''' CTrack
''' </summary>
''' <remarks>CTrack変換クラス</remarks>
Public Class CTrack

    ''' <summary>
    ''' リスト型オブジェクト生成関数
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns>Destオブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection) _
    As DataObjectV53.Device.UserAuth.CTrackInfoCollection

        'v2.0 => v2.3
        Dim src32 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = _
            v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
              v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))

        'v2.3 => v5.3
        Return v4.DataConvertV61.UnityToUnity.V30toV53.UserAuth.CTrack.CreateCollection(src32)

    End Function

    ''' <summary>
    ''' リスト型オブジェクト移動関数
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <param name="destList"></param>
    ''' <param name="intStartIndex"></param>
    ''' <returns>-1=要素数上限、上記以外=処理した件数</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
                                        ByRef destList As DataObjectV53.Device.UserAuth.CTrackInfoCollection, _
                                        ByVal intStartIndex As Integer) As Integer

        'v2.0 => v2.3
        Dim src32 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = _
            v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
              v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))

        'v2.3 => v5.3
        Return v4.DataConvertV61.UnityToUnity.V30toV53.UserAuth.CTrack.MoveCollection(src32, destList, intStartIndex)

    End Function

    ''' <summary>
    ''' 個々のオブジェクト変換
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns>Destオブジェクト</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo, _
                                                ByVal dest As CTrackInfo) As CTrackInfo

        'v2.0 => v2.3
        Dim src32 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo = _
            v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem( _
              v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)

        'v2.3 => v5.3
        Return v4.DataConvertV61.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertItem(src32, dest)

    End Function

    ''' <summary>
    ''' TrackSetting変換関数
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns>Destオブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTrackSetting( _
                                        ByVal source As _
 DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting _
                                        , ByRef dest As Param.CTrackSetting) _
                                    As Param.CTrackSetting

        'v2.0 => v2.3
        Dim src32 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = _
            v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting( _
              v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing)

        'v2.3 => v5.3
        Return v4.DataConvertV61.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertTrackSetting(src32, dest)

    End Function

    ''' <summary>
    ''' TypeCounter変換関数
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns>Destオブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter( _
                                       ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter _
                                       , ByRef dest As Param.CTypeCounter) _
                                   As Param.CTypeCounter

        'v2.0 => v2.3
        Dim src32 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = _
            v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter( _
              v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing)

        'v2.3 => v5.3
        Return v4.DataConvertV61.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertTypeCounter(src32, dest)

    End Function

    ''' <summary>
    ''' SizeCounter変換関数
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns>Destオブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter( _
                                       ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter _
                                       , ByRef dest As Param.CSizeCounter) _
                                   As Param.CSizeCounter

        'v2.0 => v2.3
        Dim src32 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = _
            v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter( _
              v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing)

        'v2.3 => v5.3
        Return v4.DataConvertV61.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertSizeCounter(src32, dest)

    End Function

End Class
End Namespace
