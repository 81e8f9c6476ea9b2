' Converts V3.1 usage-track data into V4.1 objects, covering track collections, single track
' entries, track settings, and per-function and per-paper-size counters. Each call goes straight
' to the same-named method of the DataConvertV41 V31toV41 UserAuth CTrack class. No state is kept,
' so the methods can be called in any order. Collection work is split between CreateCollection,
' which builds a new destination, and MoveCollection, which writes into an existing one from a
' start index.
Imports DRADEVIO.bt.psa.v3.DataObjectV31
Imports DRADEVIO.bt.psa.v4.DataObjectV511s

Namespace V31toV41.UserAuth

''' <summary>
''' A shared-only wrapper in which every method returns exactly what its delegate returns.
''' </summary>
Public Class CTrack

#Region "Convert"

    ''' -------------------------------------------------------------------------
    ''' <summary>
    '''     トラック情報コレクションを生成します。
    ''' </summary>
    ''' <param name="sourceList">[IN]変換元情報</param>
    ''' <returns>トラック情報コレクション(変換後)</returns>
    ''' <remarks></remarks>
    ''' -------------------------------------------------------------------------
    Public Overloads Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CTrackInfoCollection

        ' Produces a V4.1 collection from the source list, and nothing the caller holds is
        ' modified by this wrapper.
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V31toV41.UserAuth.CTrack.CreateCollection(sourceList)

    End Function

    ''' -------------------------------------------------------------------------
    ''' <summary>
    '''     トラック情報コレクションを複企します。
    ''' </summary>
    ''' <param name="sourceList">[IN]変換元情報</param>
    ''' <param name="destList">[OUT]変換後情報</param>
    ''' <param name="intStartIndex">[IN]開始Index</param>
    ''' <returns>処理件数(Insert + Update + Delete)</returns>
    ''' <remarks></remarks>
    ''' -------------------------------------------------------------------------
    Public Overloads Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

        ' destList is passed ByRef and the start index is passed unchanged. Which destination
        ' entries are overwritten, and the count returned, are both decided by the delegate.
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V31toV41.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)

    End Function

    ''' -------------------------------------------------------------------------
    ''' <summary>
    '''     トラック情報を変換します。
    ''' </summary>
    ''' <param name="source">[IN]変換元情報</param>
    ''' <param name="dest">[OUT]変換後情報</param>
    ''' <returns>トラック情報(変換後)</returns>
    ''' <remarks></remarks>
    ''' -------------------------------------------------------------------------
    Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CTrackInfo

        ' Unlike the other single-item converters here, dest is taken ByVal. If the delegate
        ' allocates a new object, the caller gets it only through the return value, not through
        ' its own variable.
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V31toV41.UserAuth.CTrack.ConvertItem(source, dest)

    End Function

    ''' -------------------------------------------------------------------------
    ''' <summary>
    '''     トラックの設定を変換します。
    ''' </summary>
    ''' <param name="source">[IN]変換元情報</param>
    ''' <param name="dest">[OUT]変換後情報</param>
    ''' <returns>トラックの設定(変換後)</returns>
    ''' <remarks></remarks>
    ''' -------------------------------------------------------------------------
    Public Overloads Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTrackSetting

        ' dest goes through ByRef, so a replacement object created by the delegate also reaches
        ' the caller's variable.
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V31toV41.UserAuth.CTrack.ConvertTrackSetting(source, dest)

    End Function

    ''' -------------------------------------------------------------------------
    ''' <summary>
    '''     機能別カウンタを変換します。
    ''' </summary>
    ''' <param name="source">[IN]変換元情報</param>
    ''' <param name="dest">[OUT]変換後情報</param>
    ''' <returns>機能別カウンタ(変換後)</returns>
    ''' <remarks></remarks>
    ''' -------------------------------------------------------------------------
    Public Overloads Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter

        ' Converts the function counter, passing dest ByRef in the same way as the track setting
        ' converter.
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V31toV41.UserAuth.CTrack.ConvertTypeCounter(source, dest)

    End Function

    ''' -------------------------------------------------------------------------
    ''' <summary>
    '''     用紙サイズ別カウンタを変換します。
    ''' </summary>
    ''' <param name="source">[IN]変換元情報</param>
    ''' <param name="dest">[OUT]変換後情報</param>
    ''' <returns>用紙サイズ別カウンタ(変換後)</returns>
    ''' <remarks></remarks>
    ''' -------------------------------------------------------------------------
    Public Overloads Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CSizeCounter

        ' Converts the paper size counter. The V3.1 and V4.1 counter classes both sit under
        ' UserAuth.Parameter, and dest is passed ByRef.
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V31toV41.UserAuth.CTrack.ConvertSizeCounter(source, dest)

    End Function

#End Region

End Class

End Namespace
