' Converts v3.2 track data to v2.0 in three fixed stages: track lists, single tracks, track
' settings, and per-type and per-size counters. The stages are this project's V32toV30 and
' V30toV23 CTrack converters, then the v2 DataConvertV23 V23toV20 CTrack converter. Each stage
' consumes the previous stage's output, and the v3.0 and v2.3 objects exist only within one call.
' The list methods convert the whole source into a v2.3 collection before the last stage, so even
' MoveCollection builds a complete intermediate first. The settings and counter methods create a
' v2.0 destination when given Nothing, while ConvertItem takes dest ByVal and passes it straight
' on.
Namespace V32toV20.UserAuth
    '' '
    '' ' * クラス
    '' ' *
    '' ' * <p>Class   : CTrack</p>
    '' ' *
    '' '
    Public Class CTrack

        '' '
        '' ' * Collectionの生成
        '' ' *
        '' ' * @param[in] sourceList   V32要素一覧
        '' ' * @retval 要素一覧(V20)
        '' ' *
        '' '
        Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection) As v2.DataObject.Device.UserAuth.CTrackInfoCollection
            Dim convList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection
            ' The inner call runs first and turns the v3.2 list into a v3.0 list. The outer call
            ' then turns that into v2.3.
            convList = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V32toV30.UserAuth.CTrack.CreateCollection(sourceList))
            ' The final stage produces the v2.0 collection from the v2.3 one.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(convList)
        End Function

        '' '
        '' ' * Collectionの設定
        '' ' *
        '' ' * @param[in] sourceList   V32要素
        '' ' * @param[out] destList    要素(V20)
        '' ' * @param[in] intStartIdx  開始Index
        '' ' * @retval 次のIndex
        '' ' *
        '' '
        Public Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection, _
        ByRef destList As v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
        ByVal intStartIndex As Integer) As Integer
            Dim convList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection
            ' CreateCollection, not a move, is used for the first two stages. The intermediate is
            ' therefore a complete v2.3 collection, and only the final stage writes into destList.
            convList = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V32toV30.UserAuth.CTrack.CreateCollection(sourceList))
            ' intStartIndex is forwarded untouched, and the final stage's returned index is passed
            ' back as is. destList is ByRef, so a replacement made by that stage reaches the
            ' caller.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(convList, destList, intStartIndex)
        End Function

        '' '
        '' ' * 項目の設定
        '' ' *
        '' ' * @param[in] source   V32この要素
        '' ' * @param[out] dest    要素(V20)
        '' ' * @retval 設定済要素(V20)
        '' ' *
        '' '
        Public Shared Function ConvertItem( _
        ByVal source As v3.DataObjectV32.Device.UserAuth.CTrackInfo, _
        ByVal dest As v2.DataObject.Device.UserAuth.CTrackInfo _
        ) As v2.DataObject.Device.UserAuth.CTrackInfo
            ' The intermediates start as Nothing and take each stage's return value, which is what
            ' the next stage receives.
            Dim convV30 As v3.DataObjectV30.Device.UserAuth.CTrackInfo = Nothing
            convV30 = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V32toV30.UserAuth.CTrack.ConvertItem(source, convV30)
            Dim convV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo = Nothing
            convV23 = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(convV30, convV23)
            ' dest is ByVal and is not checked for Nothing. If the last stage replaces it, only
            ' the returned object carries the change back to the caller.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(convV23, dest)
        End Function

        '' '
        '' ' * 項目の設定
        '' ' *
        '' ' * @param[in] source   V32この要素
        '' ' * @param[out] dest    要素(V20)
        '' ' * @retval 設定済要素(V20)
        '' ' *
        '' '
        Public Shared Function ConvertTrackSetting( _
        ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting, _
        ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting _
        ) As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting
            Dim convV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing
            ' This is the first stage, turning the v3.2 track setting into v3.0.
            convV30 = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V32toV30.UserAuth.CTrack.ConvertTrackSetting(source, convV30)
            Dim convV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = Nothing
            ' This is the second stage, turning the v3.0 track setting into v2.3.
            convV23 = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(convV30, convV23)
            ' The final stage always gets a real v2.0 object. Because dest is ByRef, a caller's
            ' variable that held Nothing now refers to the object created here.
            If dest Is Nothing Then
                dest = New v2.DataObject.Device.UserAuth.Parameter.CTrackSetting
            End If
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(convV23, dest)
        End Function

        ''' <summary>トラック別総カウンタの変換</summary>
        ''' <param name="source">設定値(v3.2)</param>
        ''' <param name="dest">設定値(v2.0)</param>
        ''' <returns>設定値(v2.0)</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, _
                                                    ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
            Dim convV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
            ' Per-type counters take the same three stages as the track setting.
            convV30 = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V32toV30.UserAuth.CTrack.ConvertTypeCounter(source, convV30)
            Dim convV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
            convV23 = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(convV30, convV23)
            ' Passing a variable that holds Nothing leaves it referring to the v2.0 counter
            ' created on the next line.
            If dest Is Nothing Then
                dest = New v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
            End If
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(convV23, dest)
        End Function

        ''' <summary>サイズ別総カウンタの変換</summary>
        ''' <param name="source">設定値(v3.2)</param>
        ''' <param name="dest">設定値(v2.0)</param>
        ''' <returns>設定値(v2.0)</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, _
                                                    ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
            Dim convV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
            ' Per-size counters also take the same three stages.
            convV30 = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V32toV30.UserAuth.CTrack.ConvertSizeCounter(source, convV30)
            Dim convV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
            convV23 = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(convV30, convV23)
            ' The same Nothing guard applies as for the type counters, and the new object is
            ' written back through the ByRef dest.
            If dest Is Nothing Then
                dest = New v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
            End If
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(convV23, dest)
        End Function
    End Class

End Namespace
