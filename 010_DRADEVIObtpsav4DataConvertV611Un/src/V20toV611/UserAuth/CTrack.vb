' Converts v2 usage-tracking data to V611: track-info collections, single records, and the
' track-setting, type-counter and size-counter parameters. Each conversion delegates to the
' V20-to-V23, V23-to-V30 and V30-to-V611 converters in sequence. Collection methods nest the first
' two conversions in one expression, so the V20 list is fully turned into a new V30 collection
' before the final stage runs. Item and parameter methods build their intermediate objects
' themselves and pass the caller's destination only to the last hop. Nothing is stored between
' calls.
Namespace V20toV611.UserAuth
Public Class CTrack

#Region " パブリックメソッド"
    ''' <summary>
    ''' コレクションを変換する（新規作成用）
    ''' </summary>
    ''' <param name="sourceList">変換前情報一覧</param>
    ''' <returns>変換後情報一覧</returns>
    Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection) As DataObjectV611.Device.UserAuth.CTrackInfoCollection
        ' Both early stages use CreateCollection, producing fresh V23 and V30 lists; only the
        ' outcome of the V30-to-V611 call is returned.
        Dim tmpSPList As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))
        Return DataConvertV611.UnityToUnity.V30toV611.UserAuth.CTrack.CreateCollection(tmpSPList)
    End Function

    ''' <summary>
    ''' コレクションを変換する
    ''' </summary>
    ''' <param name="sourceList">変換前情報一覧</param>
    ''' <param name="destList">格納先情報一覧</param>
    ''' <param name="intStartIndex">コピー開始番号</param>
    ''' <returns>コピー件数</returns>
    Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV611.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        ' Even when moving into an existing list, the intermediate V30 list is built with
        ' CreateCollection. destList and intStartIndex therefore matter only at the final
        ' MoveCollection stage, and its return value is passed straight back.
        Dim tmpSPList As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))
        Return DataConvertV611.UnityToUnity.V30toV611.UserAuth.CTrack.MoveCollection(tmpSPList, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' Track情報を変換する
    ''' </summary>
    ''' <param name="source">変換前情報</param>
    ''' <returns>変換後情報</returns>
    Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV611.Device.UserAuth.CTrackInfo) As DataObjectV611.Device.UserAuth.CTrackInfo
        ' Nothing is passed as the destination of both intermediate hops, so each produces its own
        ' object; the caller's dest is used only by the last stage.
        Dim tmpSPList As v3.DataObjectV30.Device.UserAuth.CTrackInfo = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)

        ' Because dest is declared ByVal here, any new instance the final stage places in its
        ' destination parameter reaches the caller only through this return value.
        Return DataConvertV611.UnityToUnity.V30toV611.UserAuth.CTrack.ConvertItem(tmpSPList, dest)
    End Function

#End Region


#Region "Parameter"

    ''' <summary>
    ''' TrackSettingのクラスを変換する。
    ''' </summary>
    ''' <param name="source">変換前のデータ</param>
    ''' <param name="dest">変換後データ</param>
    Public Shared Function ConvertTrackSetting(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, _
                                                ByRef dest As DataObjectV611.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV611.Device.UserAuth.Parameter.CTrackSetting

        Dim tmpSorce = CType(source, v2.DataObject.Device.UserAuth.Parameter.CTrackSetting)
        ' Starting the V23 holder as Nothing and then assigning the hop's return value keeps the
        ' result whether or not that converter also writes through its second argument.
        Dim tmpV23 = CType(Nothing, v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting)

        tmpV23 = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(tmpSorce, tmpV23)

        Dim tmpV30 = CType(Nothing, v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting)
        tmpV30 = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(tmpV23, tmpV30)

        ' The caller's ByRef dest goes only to this last stage; the returned object is the
        ' converted track setting.
        Return DataConvertV611.UnityToUnity.V30toV611.UserAuth.CTrack.ConvertTrackSetting(tmpV30, dest)
    End Function

    ''' <summary>
    ''' TypeCounterのクラスを変換する。
    ''' </summary>
    ''' <param name="source">変換前のデータ</param>
    ''' <param name="dest">変換後データ</param>
    Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                                                ByRef dest As DataObjectV611.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV611.Device.UserAuth.Parameter.CTypeCounter

        Dim tmpSorce = CType(source, v2.DataObject.Device.UserAuth.Parameter.CTypeCounter)
        Dim tmpV23 = CType(Nothing, v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter)

        tmpV23 = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(tmpSorce, tmpV23)

        Dim tmpV30 = CType(Nothing, v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter)
        tmpV30 = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(tmpV23, tmpV30)

        Return DataConvertV611.UnityToUnity.V30toV611.UserAuth.CTrack.ConvertTypeCounter(tmpV30, dest)
    End Function

    ''' <summary>
    ''' SizeCounterのクラスを変換する。
    ''' </summary>
    ''' <param name="source">変換前のデータ</param>
    ''' <param name="dest">変換後データ</param>
    Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                                                ByRef dest As DataObjectV611.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV611.Device.UserAuth.Parameter.CSizeCounter

        Dim tmpSorce = CType(source, v2.DataObject.Device.UserAuth.Parameter.CSizeCounter)
        Dim tmpV23 = CType(Nothing, v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter)

        ' These are the counter converters under UserAuth.CTrack, separate from the same-named
        ' ones under UserAuth.CUser.
        tmpV23 = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(tmpSorce, tmpV23)
        Dim tmpV30 = CType(Nothing, v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter)
        tmpV30 = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(tmpV23, tmpV30)

        Return DataConvertV611.UnityToUnity.V30toV611.UserAuth.CTrack.ConvertSizeCounter(tmpV30, dest)
    End Function

#End Region

End Class
End Namespace
