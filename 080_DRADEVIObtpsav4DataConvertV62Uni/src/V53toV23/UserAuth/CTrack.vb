' Converts track information, track settings and type and size counters from the V53 (Unity) model
' to the V23 model in two steps through V30. Every method calls the matching member of the
' V53toV30 CTrack converter. It then passes that V30 result into the V30toV23 CTrack converter
' from DataConvertV30 and returns its result unchanged. The class holds no state. A V23 dest or
' start index, where a method takes one, is forwarded only to the second step.
Imports VerV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports VerV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports VerV53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30

Imports VerV23Param = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Imports VerV30Param = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter
Imports VerV53Param = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter

Namespace V53toV23.UserAuth
Public Class CTrack


#Region "<< コレクション作成/コレクション統合/アイテム間変換 >>"

    '//*************************************************************************************
    '//  機能      : コレクションから新しいコレクションを作成する
    '//  返り値    : CTrackInfoCollection コレクション
    '//  機能説明  : 
    '//  備考      : 
    '//  履歴      : V11.99.00
    '//*************************************************************************************
    Public Shared Function CreateCollection(ByVal sourceList As VerV53.CTrackInfoCollection) As VerV23.CTrackInfoCollection

        ' The first step builds a V30 collection from sourceList, and the second step turns that
        ' into a new V23 collection, so sourceList is given only to the first step.
        Dim destList As VerV30.CTrackInfoCollection '  ( V30 ) トラック情報コレクション

        destList = DataConvertV62.UnityToUnity.V53toV30.UserAuth.CTrack.CreateCollection(sourceList)
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(destList)
    End Function


    '//*************************************************************************************
    '//  機能      : コレクションから１つのコレクションに値を設定する
    '//  返り値    : Integer   オブジェクト数
    '//  機能説明  : 
    '//  備考      : 
    '//  履歴      : V11.99.00
    '//*************************************************************************************
    Public Shared Function MoveCollection(ByVal sourceList As VerV53.CTrackInfoCollection, _
                                          ByRef destList As VerV23.CTrackInfoCollection, _
                                          ByVal intStartIndex As Integer) As Integer

        ' There is no move at the first step: a fresh V30 collection is always created from
        ' sourceList. Only the second step's MoveCollection merges it into the caller's destList
        ' starting at intStartIndex and supplies the returned count.
        Dim verV30List As VerV30.CTrackInfoCollection        '  ( V30 ) トラック情報コレクション

        verV30List = DataConvertV62.UnityToUnity.V53toV30.UserAuth.CTrack.CreateCollection(sourceList)
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.MoveCollection(verV30List, destList, intStartIndex)

    End Function


    '//*************************************************************************************
    '//  機能      : ( Unity ) -> ( V23 ) に変換する
    '//  返り値    : VerV23.CTrackInfo 作成オブジェクト
    '//  機能説明  : 
    '//  備考      : 
    '//  履歴      : V11.99.00
    '//*************************************************************************************
    Public Shared Function ConvertItem(ByVal source As VerV53.CTrackInfo, _
                                       ByVal dest As VerV23.CTrackInfo) As VerV23.CTrackInfo

        ' The first step is given Nothing as dest, so the intermediate V30 item comes only from
        ' its return value. Unlike the other methods here, dest is ByVal, so if the second step
        ' replaces the object the caller's variable is not updated and the return value must be
        ' used.
        Dim verV30Source As VerV30.CTrackInfo   ' ( V30 ) トラック情報

        verV30Source = DataConvertV62.UnityToUnity.V53toV30.UserAuth.CTrack.ConvertItem(source, Nothing)
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(verV30Source, dest)
    End Function
    '//*************************************************************************************
    '//  機能      : ( Unity ) -> ( V23 ) に変換する
    '//  返り値    : VerV23Param.CTrackSetting 作成オブジェクト
    '//  機能説明  : トラック機能条件の変換を行う
    '//  備考      : 
    '//  履歴      : V11.99.00
    '//*************************************************************************************
    Public Shared Function ConvertTrackSetting(ByVal source As VerV53Param.CTrackSetting, _
                                               ByRef dest As VerV23Param.CTrackSetting) As VerV23Param.CTrackSetting

        ' Track settings follow the same order: V53 to V30 with no dest, then V30 to V23 into the
        ' caller's ByRef dest.
        Dim verV30Source As VerV30Param.CTrackSetting   ' ( V30 ) トラック機能条件

        verV30Source = DataConvertV62.UnityToUnity.V53toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(verV30Source, dest)
    End Function
    '//*************************************************************************************
    '//  機能      : ( Unity ) -> ( V23 ) に変換する
    '//  返り値    : VerV23Param.CTypeCounter 作成オブジェクト
    '//  機能説明  : タイプカウンター情報の変換を行う
    '//  備考      : 
    '//  履歴      : V11.99.00
    '//*************************************************************************************
    Public Shared Function ConvertTypeCounter(ByVal source As VerV53Param.CTypeCounter, _
                                              ByRef dest As VerV23Param.CTypeCounter) As VerV23Param.CTypeCounter

        ' Type counters go through the CTrack converters, not the CUser ones, although CUser
        ' exposes a ConvertTypeCounter with the same parameter types.
        Dim verV30Source As VerV30Param.CTypeCounter    ' ( V30 ) タイプカウンター情報

        verV30Source = DataConvertV62.UnityToUnity.V53toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(verV30Source, dest)
    End Function
    '//*************************************************************************************
    '//  機能      : ( Unity ) -> ( V23 ) に変換する
    '//  返り値    : VerV23Param.CSizeCounter 作成オブジェクト
    '//  機能説明  : 
    '//  備考      : 
    '//  履歴      : V11.99.00
    '//*************************************************************************************
    Public Shared Function ConvertSizeCounter(ByVal source As VerV53Param.CSizeCounter, _
                                              ByRef dest As VerV23Param.CSizeCounter) As VerV23Param.CSizeCounter

        ' Size counters use the same two-step path. The first step's dest is Nothing, so the
        ' caller's dest object is handed only to the V30-to-V23 step.
        Dim verV30Source As VerV30Param.CSizeCounter    ' ( V30 ) サイズカウンター情報

        verV30Source = DataConvertV62.UnityToUnity.V53toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(verV30Source, dest)
    End Function

#End Region

End Class
End Namespace
