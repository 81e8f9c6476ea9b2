' Converts Ver3.45 track data to Ver4.2: track info collections, single track info, track
' authentication settings, and their access-count and output-sheet counters. Each shared function
' hands its arguments untouched to the like-named function of
' DataConvertV42.UnityToUnity.V345toV42.UserAuth.CTrack and returns that function's result. No
' state is held, so calls can be made in any order.
Namespace V345toV42.UserAuth
Public Class CTrack

#Region "トラック関連"
#Region "CreateCollection() - コレクションの新規作成"
    ''' <summary>
    ''' コレクションの新規作成
    ''' </summary>
    ''' <param name="sourceList">変換元のトラック情報コレクション</param>
    ''' <returns>変換先のトラック情報コレクション</returns>
    Public Shared Function CreateCollection(ByVal sourceList As  _
                                             DataObjectV345.Device.UserAuth.CTrackInfoCollection) As  _
                                                               DataObjectV42.Device.UserAuth.CTrackInfoCollection
        ' Produces the Ver4.2 track info collection from the whole source collection; with no
        ' destination supplied, the returned collection is the only output.
        Return DataConvertV42.UnityToUnity.V345toV42.UserAuth.CTrack.CreateCollection(sourceList)
    End Function
#End Region

#Region "MoveCollection() - コレクションにコピー"
    ''' <summary>
    ''' コレクションにコピー
    ''' </summary>
    ''' <param name="sourceList">変換元のトラック情報コレクション</param>
    ''' <param name="destList">変換先のトラック情報コレクション</param>
    ''' <param name="intStartIndex">変換元コレクションのコピー元インデックスを表す整数値</param>
    ''' <returns>変換先コレクションのコピー先インデックスを表す整数値</returns>
    Public Shared Function MoveCollection(ByVal sourceList As  _
                                           DataObjectV345.Device.UserAuth.CTrackInfoCollection,  _
                                           ByRef destList As DataObjectV42.Device.UserAuth.CTrackInfoCollection,  _
                                           ByVal intStartIndex As Integer) As Integer
        ' Forwards sourceList, destList and intStartIndex unchanged and returns the delegate's
        ' integer, documented as the destination copy index. destList is ByRef, so the caller's
        ' own variable is what gets passed on.
        Return DataConvertV42.UnityToUnity.V345toV42.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
    End Function
#End Region

#End Region

#Region " トラック情報関連 "

#Region "ConvertItem() - トラック情報"
    ''' <summary>
    ''' トラック情報のVer3.45-Ver4.2への変換
    ''' </summary>
    ''' <param name="source">変換元のトラック情報</param>
    ''' <param name="dest">変換先のトラック情報</param>
    Public Shared Function ConvertItem(ByVal source As DataObjectV345.Device.UserAuth.CTrackInfo,  _
                                       ByVal dest As DataObjectV42.Device.UserAuth.CTrackInfo) As DataObjectV42.Device.UserAuth.CTrackInfo

        ' dest is ByVal here, unlike the other dest parameters in this class. If the delegate
        ' replaces the object, only this function's local copy changes and the caller's variable
        ' keeps its old reference, so use the returned CTrackInfo.
        Return DataConvertV42.UnityToUnity.V345toV42.UserAuth.CTrack.ConvertItem(source, dest)

    End Function
#End Region

#End Region

#Region " トラック認証設定関連 "

#Region "ConvertTrackSetting() - トラック認証設定"
    ''' <summary>
    ''' トラック認証設定のVer3.45-Ver4.2への変換
    ''' </summary>
    ''' <param name="source">変換元のトラック認証設定</param>
    ''' <param name="dest">変換先のトラック認証設定</param>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CTrackSetting,  _
                                               ByRef dest As  _
                                                     DataObjectV42.Device.UserAuth.Parameter.CTrackSetting) As  _
                                                           DataObjectV42.Device.UserAuth.Parameter.CTrackSetting

        ' Converts the track authentication setting; the result is the delegate's return value,
        ' with source and the ByRef dest passed along as given.
        Return DataConvertV42.UnityToUnity.V345toV42.UserAuth.CTrack.ConvertTrackSetting(source,  _
                                                                          dest)

    End Function

#End Region

#Region "ConvertTypeCounter() - アクセス可能回数情報"
    ''' <summary>
    ''' アクセス可能回数のVer3.45-Ver4.2への変換
    ''' </summary>
    ''' <param name="source">変換元のアクセス可能回数情報</param>
    ''' <param name="dest">変換先のアクセス可能回数情報</param>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CTypeCounter,  _
                                              ByRef dest As  _
                                                    DataObjectV42.Device.UserAuth.Parameter.CTypeCounter) As  _
                                                          DataObjectV42.Device.UserAuth.Parameter.CTypeCounter

        ' The access-count counter is converted by the delegate alone; no check for a Nothing
        ' source or dest is made in this wrapper.
        Return DataConvertV42.UnityToUnity.V345toV42.UserAuth.CTrack.ConvertTypeCounter(source,  _
                                                                          dest)

    End Function
#End Region

#Region "ConvertSizeCounter() - 出力枚数情報"
    ''' <summary>
    ''' 出力枚数のVer3.45-Ver4.2への変換
    ''' </summary>
    ''' <param name="source">変換元の出力枚数情報</param>
    ''' <param name="dest">変換先の出力枚数情報</param>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CSizeCounter,  _
                                              ByRef dest As  _
                                                    DataObjectV42.Device.UserAuth.Parameter.CSizeCounter) As  _
                                                          DataObjectV42.Device.UserAuth.Parameter.CSizeCounter

        ' Output-sheet counters follow the same pattern. CUser exposes functions with identical
        ' signatures that route to the V42 CUser delegate instead of this CTrack one.
        Return DataConvertV42.UnityToUnity.V345toV42.UserAuth.CTrack.ConvertSizeCounter(source,  _
                                                                          dest)

    End Function
#End Region
#End Region


End Class
End Namespace
