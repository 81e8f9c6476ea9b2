Imports DRADEVIO.bt.psa.v2 '(v4)DataConvertV63->DataConvertV23
Imports DRADEVIO.bt.psa.v3 '(v4)DataConvertV63->DataConvertV30
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Namespace V20toV53.UserAuth
    '(V5.3)デバイス
    Public Class CTrack

        '*************************************************************************************************
        '機能：一覧設定のコレクションを生成する
        '
        '引数： IN   :sourceList    CTrackInfoCollectionコレクション(V1)
        '
        '戻り値：   CTrackInfoCollectionコレクション(V5.3)
        '
        '機能説明： 
        '
        '備考:
        '*************************************************************************************************
        Public Shared Function CreateCollection(ByVal sourceList As _
            DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection) As _
            DataObjectV53.Device.UserAuth.CTrackInfoCollection

            ' The whole collection passes through each stage with no destination argument. The
            ' V5.3 collection returned is therefore whichever one the final stage produces.
            Return DataConvertV63.UnityToUnity.V30toV53.UserAuth.CTrack.CreateCollection(DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
                   DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)))

        End Function


        '*************************************************************************************************
        '機能：一覧設定のコレクションを移動する
        '
        '引数： IN   :sourceList    CTrackInfoコレクション(V1)
        '       OUT  :destList      CTrackInfoコレクション(V5.3)
        '       IN   :intStartIndex     移動元一覧の開始インデックス
        '
        '戻り値：   長さ
        '
        '機能説明： 
        '
        '備考:
        '*************************************************************************************************
        Public Shared Function MoveCollection( _
            ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
            ByRef destList As v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection, _
            ByVal intStartIndex As Integer _
            ) As Integer


            ' Only the first two stages run as collection creation. The V2.3-to-V3.0 result is
            ' then handed to the final stage's MoveCollection together with destList and
            ' intStartIndex. Placement into the existing list, and the Integer returned, are
            ' decided entirely by that stage.
            Return DataConvertV63.UnityToUnity.V30toV53.UserAuth.CTrack.MoveCollection( _
                    DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
                    DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)), destList, intStartIndex)

        End Function
        '*************************************************************************************************
        '機能：一覧設定のコレクションの要素を設定する
        '
        '引数： IN   :source    CTrackInfo(V1)
        '       IN  :dest      CTrackInfo(V5.3)
        '
        '戻り値：   CTrackInfo(V5.3)
        '
        '機能説明： 
        '
        '備考:
        '*************************************************************************************************
        Public Shared Function ConvertItem( _
            ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo, _
            ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo _
            ) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo
            ' Here dest is taken ByVal, so if the final stage creates a new object, the caller
            ' sees it only through the return value and not through its own variable. Callers
            ' should use what is returned.
            Return DataConvertV63.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertItem(DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem( _
                   DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)

        End Function


        '*************************************************************************************************
        '機能：作業内容クラスを設定する
        '
        '引数： IN   : source    CTrackSetting(V1)
        '       IN  : dest    CTrackSetting(V5.3)
        '
        '戻り値：   CTrackSetting(V5.3)
        '
        '機能説明： 
        '
        '備考:
        '*************************************************************************************************
        Public Shared Function ConvertTrackSetting( _
        ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, _
        ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting _
        ) As v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting
            ' Nothing goes to both intermediate stages, so their results are built from the
            ' converted source alone. The caller's dest is filled or replaced only by the
            ' V3.0-to-V5.3 stage.
            Return DataConvertV63.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertTrackSetting( _
                    DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting( _
                    DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing), dest)

        End Function

        '*************************************************************************************************
        '機能：タイプ別カウンタークラスを設定する
        '
        '引数： IN   : source    CTypeCounter(V1)
        '       IN  : dest    CTypeCounter(V5.3)
        '
        '戻り値：   CTypeCounter(V5.3)
        '
        '機能説明： 
        '
        '備考:
        '*************************************************************************************************
        Public Shared Function ConvertTypeCounter( _
            ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
            ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter _
            ) As v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter

            ' A V2 counter reaches V5.3 only after its V2.3 and V3.0 forms are produced in turn.
            ' Any field the middle stages do not carry forward therefore cannot appear in the
            ' result.
            Return DataConvertV63.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertTypeCounter( _
                    DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter( _
                    DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing), dest)

        End Function
        '*************************************************************************************************
        '機能：サイズカウンタークラスを設定する
        '
        '引数： IN   : source    CSizeCounter(V1)
        '       IN  : dest    CSizeCounter(V5.3)
        '
        '戻り値：   CSizeCounter(V5.3)
        '
        '機能説明： 
        '
        '備考:
        '*************************************************************************************************
        Public Shared Function ConvertSizeCounter( _
                                            ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                                            ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter _
                                            ) As v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
            ' Per-size counters follow the same path. Source is not checked here, so any handling
            ' of Nothing is left to the first-stage converter.
            Return DataConvertV63.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertSizeCounter( _
                    DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter( _
                    DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing), dest)

        End Function

    End Class
End Namespace
