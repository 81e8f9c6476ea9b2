' Converts track data, track settings and the per-function and per-size counters from the 2.0 data
' model to 4.0, routing every value through the 2.3 and 3.0 models. Collections go through each
' step's CreateCollection. Single items, settings and counters go through matching per-step
' converters that take a source and a destination. MoveCollection reuses the first two
' CreateCollection steps and hands the resulting 3.0 collection to the 4.0 MoveCollection, so the
' data lands in an existing list instead of a new one. No state is kept between calls, and each
' method stands on its own.
Imports DataConvertV23=DRADEVIO.bt.psa.v2.DataConvertV23
Imports DataConvertV40=DRADEVIO.bt.psa.v4.DataConvertV40
Imports DataConvertV41=DRADEVIO.bt.psa.v4.DataConvertV41
Imports DataObjectV20=DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV40=DRADEVIO.bt.psa.v4.DataObjectV40


Namespace V20toV40.UserAuth
    ''' <summary>
    ''' Each method is stateless and shared, so calls can be made in any order. The result depends
    ''' only on the arguments passed.
    ''' </summary>
    Public Class CTrack

        ''' <summary>
        ''' CTrackInfoCollectionデータを作成する
        ''' </summary>
        ''' <returns>適合するデータが格納されていればてー手リキャストして格納</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV20.Device.UserAuth.CTrackInfoCollection _
                                                ) As DataObjectV40.Device.UserAuth.CTrackInfoCollection

            ' Each stage builds a new collection from the previous one: 2.0 to 2.3, then 3.0, then
            ' 4.0. Whatever an earlier stage leaves out of its collection cannot reach the 4.0
            ' result.
            Return DataConvertV41.UnityToUnity.V30toV40.UserAuth.CTrack.CreateCollection( _
                        DataConvertV41.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
                            DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection( _
                                sourceList)))
        End Function

        ''' <summary>
        ''' CTrackInfoコレクションを一括変換する
        ''' </summary>
        ''' <param name="sourceList">変換元のデータ一覧</param>
        ''' <param name="destList">一覧変換先のデータ一覧</param>
        ''' <param name="intStartIndex">destListの変換開始位置</param>
        ''' <returns>変換したデータの件数</returns>
        ''' <history>
        '''     2009/09/02 MW3.0移行
        ''' </history>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV20.Device.UserAuth.CTrackInfoCollection, _
                                        ByRef destList As DataObjectV40.Device.UserAuth.CTrackInfoCollection, _
                                        ByVal intStartIndex As Integer) As Integer

            ' Only the last step differs from CreateCollection. The 3.0 collection is moved into
            ' destList starting at intStartIndex, and the count that the 4.0 step returns is
            ' passed straight back unchanged.
            Return DataConvertV41.UnityToUnity.V30toV40.UserAuth.CTrack.MoveCollection( _
                    DataConvertV41.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
                            DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection( _
                                sourceList)), _
                    destList, intStartIndex)
        End Function

        ''' <summary>
        ''' CTrackInfoデータを変換する
        ''' </summary>
        ''' <param name="source">変換元のデータ</param>
        ''' <param name="dest">変換先のデータ(なしの時は新規作成)</param>
        ''' <returns>変換先のデータ</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV20.Device.UserAuth.CTrackInfo, _
                                            ByVal dest As DataObjectV40.Device.UserAuth.CTrackInfo) As DataObjectV40.Device.UserAuth.CTrackInfo

            ' Nothing is given as the 2.3 and 3.0 destinations, so those stages receive no object
            ' to fill. Because dest is ByVal here, the caller should use the returned object
            ' rather than expect its own variable to be replaced.
            Return DataConvertV41.UnityToUnity.V30toV40.UserAuth.CTrack.ConvertItem( _
                            DataConvertV41.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem( _
                                    DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem( _
                                        source, Nothing), Nothing), _
                            dest)

        End Function

        ''' <summary>
        ''' CTrackSettingデータを変換する
        ''' </summary>
        ''' <param name="source">変換元のデータ</param>
        ''' <param name="dest">変換先のデータ(なしの時は新規作成)</param>
        ''' <returns>変換先のデータ</returns>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV20.Device.UserAuth.Parameter.CTrackSetting, _
                                            ByRef dest As DataObjectV40.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV40.Device.UserAuth.Parameter.CTrackSetting

            ' These locals hold the intermediate destinations for this one call only. The caller
            ' supplies just the final 4.0 dest.
            Dim V23Dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = Nothing
            Dim V30Dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing
            ' Innermost call first: the 2.0 setting becomes 2.3, the 2.3 result becomes 3.0, and
            ' that becomes 4.0 through dest.
            Return DataConvertV41.UnityToUnity.V30toV40.UserAuth.CTrack.ConvertTrackSetting( _
                            DataConvertV41.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting( _
                                    DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting( _
                                        source, V23Dest), V30Dest), _
                            dest)
        End Function

        ''' <summary>
        ''' Track情報のユーザーカウンター(機能別)を作成する
        ''' </summary>
        ''' <param name="source">機能別コーンター情報</param>
        ''' <param name="dest">作成済ユーザーカウンター情報</param>
        ''' <history>
        '''     2009/09/02 MW3.0移行
        ''' </history>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV20.Device.UserAuth.Parameter.CTypeCounter, _
                                            ByRef dest As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter
            ' Fresh Nothing intermediates are used again, so repeated counter conversions share no
            ' objects.
            Dim V23Dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
            Dim V30Dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing

            ' This is the same three-step chain as ConvertTrackSetting, but it calls the CTrack
            ' counter converters at every step, so the data stays on the track path throughout.
            Return DataConvertV41.UnityToUnity.V30toV40.UserAuth.CTrack.ConvertTypeCounter( _
                            DataConvertV41.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter( _
                                    DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter( _
                                        source, V23Dest), V30Dest), _
                            dest)
        End Function
        ''' <summary>
        ''' Track情報のユーザーカウンター(サイズ別)を作成する
        ''' </summary>
        ''' <param name="source">サイズ別コーンター情報</param>
        ''' <param name="dest">作成済ユーザーカウンター情報</param>
        ''' <history>
        '''     2009/09/02 MW3.0移行
        ''' </history>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV20.Device.UserAuth.Parameter.CSizeCounter, _
                                            ByRef dest As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter
            ' The intermediate size-counter destinations are local to this call and start empty.
            Dim V23Dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
            Dim V30Dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing

            ' The size counter follows the same 2.0, 2.3, 3.0, 4.0 order, and the value from the
            ' last step is returned to the caller.
            Return DataConvertV41.UnityToUnity.V30toV40.UserAuth.CTrack.ConvertSizeCounter( _
                            DataConvertV41.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter( _
                                    DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter( _
                                        source, V23Dest), V30Dest), _
                            dest)
        End Function

    End Class
End Namespace
