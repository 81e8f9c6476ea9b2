' Converts track information from the v2 model to V401: whole track collections, single track
' entries, and their track-setting, type-counter and size-counter parameters. Each method makes
' one call to the method of the same name on the V20toV401 CTrack converter of DataConvertV401 and
' returns that result unchanged, with no intermediate version. CreateCollection yields a new
' collection. MoveCollection instead targets a caller-supplied collection and start index and
' returns an index. The class keeps no state.
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v3.DataObjectV30


Namespace V20toV401.UserAuth
    Public Class CTrack

        ''' <summary>
        ''' Track情報コレクション作成
        ''' </summary>
        ''' <param name="sourceList">更新前項目</param>
        ''' <returns>更新後Track</returns>
        ''' <remarks>変換後項目無しの場合はNothing</remarks>
        ''' <history>
        ''' No.    日付         Name   Comment
        ''' --------------------------------------------------------------------
        ''' 001    2011-01-05    PSA    CH21対応
        ''' </history>
        Public Overloads Shared Function CreateCollection(sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CTrackInfoCollection
            ' No destination is involved. The new collection is returned exactly as the converter
            ' gives it, Nothing included.
            Dim result As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CTrackInfoCollection _
            = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.UserAuth.CTrack.CreateCollection(sourceList)
            '戻り値
            Return result
        End Function


        ''' <summary>
        ''' Trackコレクション情報移動
        ''' </summary>
        ''' <param name="sourceList">更新前</param>
        ''' <param name="destList">更新後Trackコレクション</param>
        ''' <param name="intStartIndex">更新前コレクション開始番号</param>
        ''' <returns>更新後Track最終インデックス</returns>
        ''' <history>
        '''  No     年月日         name    comment
        ''' -------------------------------------------------------------------
        '''  001    2011-01-05    PSA     CH21対応
        ''' </history>
        Public Overloads Shared Function MoveCollection(sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' destList is ByRef, so a collection the converter assigns is visible to the caller.
            ' intStartIndex is passed by value and not changed here, and the returned integer
            ' comes straight from the converter.
            Dim result As Integer _
            = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
            '戻り値
            Return result
        End Function


        ''' <summary>
        ''' Track情報変換
        ''' </summary>
        ''' <param name="source">更新前項目</param>
        ''' <param name="dest">更新後track</param>
        ''' <returns>更新後Track項目</returns>
        ''' <history>
        ''' No.    日付        Name   Comment
        ''' --------------------------------------------------------------------
        ''' 001    2011-01-05   PSA    CH21対応
        ''' </history>  
        Public Overloads Shared Function ConvertItem(source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo, dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CTrackInfo
            ' dest is ByVal here, unlike in the parameter converters. Changes the converter makes
            ' to the passed object's members are shared, but a new object it assigns to dest would
            ' not reach the caller's variable, so callers should use the returned CTrackInfo.
            Dim result As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CTrackInfo _
            = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.UserAuth.CTrack.ConvertItem(source, dest)
            '戻り値
            Return result
        End Function


        ''' <summary>
        ''' track setting項目
        ''' </summary>
        ''' <param name="source">更新前</param>
        ''' <param name="dest">更新後項目</param>
        ''' <remarks>変換後項目無しの場合はNothing</remarks>
        ''' <history>        
        ''' No.    日付          Name   Comment 
        ''' --------------------------------------------------------------------
        ''' 001    2011-01-05    PSA    CH21対応
        ''' </history>
        Public Overloads Shared Function ConvertTrackSetting(source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting,
                                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTrackSetting _
                                                ) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTrackSetting
            ' Track settings go through ConvertTrackSetting with a ByRef dest, so an object the
            ' converter assigns reaches the caller as well as the return value.
            Dim result As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTrackSetting _
            = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.UserAuth.CTrack.ConvertTrackSetting(source, dest)
            '戻り値
            Return result
        End Function


        ''' <summary>
        ''' type counter項目
        ''' </summary>
        ''' <param name="source">更新前</param>
        ''' <param name="dest">更新後項目</param>
        ''' <remarks>変換後項目無しの場合はNothing</remarks>
        ''' <history>        
        ''' No.    日付          Name   Comment 
        ''' --------------------------------------------------------------------
        ''' 001    2010-01-05    PSA    CH21対応
        ''' </history>
        Public Overloads Shared Function ConvertTypeCounter(source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter,
                                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounter _
                                                ) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounter
            ' Type counters follow the same pattern via ConvertTypeCounter. The result is not
            ' checked, so a Nothing from the converter passes through.
            Dim result As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounter _
            = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.UserAuth.CTrack.ConvertTypeCounter(source, dest)
            '戻り値
            Return result
        End Function


        ''' <summary>
        ''' paper by size項目
        ''' </summary>
        ''' <param name="source">更新前</param>
        ''' <param name="dest">更新後項目</param>
        ''' <remarks>変換後項目無しの場合はNothing</remarks>
        ''' <history>
        ''' No.    日付          Name   Comment 
        ''' --------------------------------------------------------------------
        ''' 001    2011-01-05    PSA    CH21対応
        ''' </history>
        Public Overloads Shared Function ConvertSizeCounter(source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter,
                                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CSizeCounter _
                                                ) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CSizeCounter
            ' Size counters follow it via ConvertSizeCounter, with dest forwarded ByRef and the
            ' result returned as is.
            Dim result As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CSizeCounter _
            = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.UserAuth.CTrack.ConvertSizeCounter(source, dest)
            '戻り値
            Return result
        End Function

    End Class
End Namespace
