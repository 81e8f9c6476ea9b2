' Converts department management data from v422 to v23 by chaining two existing converters for
' each kind of object: v422 to v30, then v30 to v23. No fields are mapped here, so changing a
' field mapping means changing those two converters, not this class. The single-object methods
' seed the first step with Nothing and pass the caller's dest only to the second step. Both list
' methods first build a full v30 collection; MoveCollection differs from CreateCollection only in
' its second step, which places the items into an existing v23 list.
Namespace V422toV23.UserAuth
Public Class CTrack

    ''' <summary>
    ''' 部門管理情報リストを変換する
    ''' </summary>
    ''' <param name="sourceList">変換元部門管理情報リスト(v422)</param>
    ''' <returns>変換先部門管理情報リスト</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV422.Device.UserAuth.CTrackInfoCollection) As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection
        ' The v30 collection is only a hand-off between the two steps and is not kept.
        Dim newInfoV30 As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
        newInfoV30 = v4.DataConvertV422.UnityToUnity.V422toV30.UserAuth.CTrack.CreateCollection(sourceList)
        Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(newInfoV30)
    End Function
    ''' <summary>
    ''' 部門管理情報リストを変換して変換先リストに設定する
    ''' </summary>
    ''' <param name="sourceList">変換元部門管理情報リスト(v422)</param>
    ''' <param name="destList">変換先部門管理情報リスト</param>
    ''' <param name="intStartIndex">リスト設定開始位置(0スタート)</param>
    ''' <returns>次順位リスト設定開始位置</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV422.Device.UserAuth.CTrackInfoCollection, _
                                          ByRef destList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, _
                                          ByVal intStartIndex As Integer) As Integer
        ' Even when moving, the first step uses CreateCollection, so the whole source list becomes
        ' a new v30 collection before destList is touched.
        Dim newInfoV30 As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
        newInfoV30 = v4.DataConvertV422.UnityToUnity.V422toV30.UserAuth.CTrack.CreateCollection(sourceList)
        ' destList and intStartIndex are passed on as received. The returned next start index
        ' comes from the v30-to-v23 MoveCollection, so a caller filling one list from several
        ' sources can feed it back as the next intStartIndex.
        Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.MoveCollection(newInfoV30, destList, intStartIndex)
    End Function
    ''' <summary>
    ''' 部門管理情報を変換する
    ''' </summary>
    ''' <param name="source">変換元部門管理情報(v422)</param>
    ''' <param name="dest">変換先部門管理情報(v23)</param>
    ''' <returns>変換後部門管理情報(v23)</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As v4.DataObjectV422.Device.UserAuth.CTrackInfo, _
                                       ByVal dest As v2.DataObjectV23.Device.UserAuth.CTrackInfo) As v2.DataObjectV23.Device.UserAuth.CTrackInfo
        ' dest is ByVal here, unlike in the other converters of this class. If the second step
        ' puts a new object in place of dest, the caller sees that object only through the return
        ' value.
        Dim newInfoV30 As v3.DataObjectV30.Device.UserAuth.CTrackInfo
        ' Nothing is passed as the v30 target, so no existing intermediate object is reused.
        newInfoV30 = v4.DataConvertV422.UnityToUnity.V422toV30.UserAuth.CTrack.ConvertItem(source, Nothing)
        Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(newInfoV30, dest)
    End Function
    ''' <summary>
    ''' 部門管理設定を変換する
    ''' </summary>
    ''' <param name="source">変換元部門管理設定(v422)</param>
    ''' <param name="dest">変換先部門管理設定(v23)</param>
    ''' <returns>変換後部門管理設定(v23)</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTrackSetting(ByVal source As v4.DataObjectV422.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting) As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting
        Dim newInfoV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing
        newInfoV30 = v4.DataConvertV422.UnityToUnity.V422toV30.UserAuth.CTrack.ConvertTrackSetting(source, newInfoV30)
        Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(newInfoV30, dest)
    End Function
    ''' <summary>
    ''' 種類別カウンタを変換する
    ''' </summary>
    ''' <param name="source">変換元種類別カウンタ(v422)</param>
    ''' <param name="dest">変換先種類別カウンタ(v23)</param>
    ''' <returns>変換後種類別カウンタ(v23)</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
        ' This is the same two-step route as ConvertTrackSetting; the converted counter should be
        ' taken from the return value.
        Dim newInfoV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
        newInfoV30 = v4.DataConvertV422.UnityToUnity.V422toV30.UserAuth.CTrack.ConvertTypeCounter(source, newInfoV30)
        Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(newInfoV30, dest)
    End Function
    ''' <summary>
    ''' サイズ別カウンタを変換する
    ''' </summary>
    ''' <param name="source">変換元サイズ別カウンタ(v422)</param>
    ''' <param name="dest">変換先サイズ別カウンタ(v23)</param>
    ''' <returns>変換後サイズ別カウンタ(v23)</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV422.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
        Dim newInfoV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
        newInfoV30 = v4.DataConvertV422.UnityToUnity.V422toV30.UserAuth.CTrack.ConvertSizeCounter(source, newInfoV30)
        Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(newInfoV30, dest)
    End Function

End Class
End Namespace
