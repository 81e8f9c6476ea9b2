' Converts V401 Track records, Track lists, Track settings and per-department counters into the
' V42 model. Each function forwards to the same-named shared function of DataConvertV42's
' V401toV42 UserAuth CTrack and returns its result unchanged. No conversion logic or state lives
' here, so the library alone decides what happens on empty, Nothing or out-of-range input.
' CreateCollection builds a new list in one step, while MoveCollection adds to a list the caller
' has already created, starting from an index. The single-object functions convert into a
' caller-supplied destination.
Option Strict On
Namespace V401toV42.UserAuth
    ''' <summary>
    ''' データ変換実行クラス
    ''' </summary>
    Public Class CTrack
        ''' <summary>
        ''' CTrackInfoCollection   [Track情報リスト]  リスト生成処理
        ''' </summary>
        ''' <param name="sourceList">変換元(==Nothing:データ無し)</param>
        ''' <returns>変換後リスト</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV401.Device.UserAuth.CTrackInfoCollection) As DataObjectV42.Device.UserAuth.CTrackInfoCollection
            ' sourceList is forwarded without a null check, so a Nothing list, documented as
            ' meaning no data, is handled by the library.
            Dim objReturn As DataObjectV42.Device.UserAuth.CTrackInfoCollection = _
                            DataConvertV42.UnityToUnity.V401toV42.UserAuth.CTrack.CreateCollection(sourceList)
            Return objReturn
        End Function

        ''' <summary>
        ''' CTrackInfoCollection    [Track情報リスト]   指定リストインデックスからの追加処理
        ''' </summary>
        ''' <param name="sourceList">変換元リスト</param>
        ''' <param name="destList">変換後リスト(外部で生成済みの参照渡し)</param>
        ''' <param name="intStartIndex">[変換元リスト、変換後リスト] コピー開始インデックス</param>
        ''' <returns>変換したアイテム数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV401.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As DataObjectV42.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ' If the library's parameter is also ByRef and it substitutes a list, the new list
            ' reaches the caller through destList. The start index is not range-checked, and the
            ' integer result is returned unchanged.
            Dim objReturn As Integer = DataConvertV42.UnityToUnity.V401toV42.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
            Return objReturn
        End Function

        ''' <summary>
        ''' CTrackInfo  [Track情報]  変換処理
        ''' </summary>
        ''' <param name="source">[取得データ部]変換元</param>
        ''' <param name="dest">[取得データ部]変換後(外部でインスタンス作成したものを参照渡しで引き渡し)</param>
        ''' <returns>変換後</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV401.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As DataObjectV42.Device.UserAuth.CTrackInfo) As DataObjectV42.Device.UserAuth.CTrackInfo
            ' Unlike the other functions here, dest is ByVal. The caller's variable keeps its
            ' original reference whatever the library does, so the converted object must be taken
            ' from the return value.
            Dim objReturn As DataObjectV42.Device.UserAuth.CTrackInfo = _
                            DataConvertV42.UnityToUnity.V401toV42.UserAuth.CTrack.ConvertItem(source, dest)
            Return objReturn
        End Function

        ''' <summary>
        ''' CTrackSetting   [Track設定パラメータ]  変換処理
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換後(外部でインスタンス作成したものを参照渡しで引き渡し)</param>
        ''' <returns>変換後</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As DataObjectV42.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV42.Device.UserAuth.Parameter.CTrackSetting
            ' Forwarding the ByRef dest keeps the caller's variable tied to any object the library
            ' assigns through a by-reference parameter.
            Dim objReturn As DataObjectV42.Device.UserAuth.Parameter.CTrackSetting = _
                            DataConvertV42.UnityToUnity.V401toV42.UserAuth.CTrack.ConvertTrackSetting(source, dest)
            Return objReturn
        End Function

        ''' <summary>
        ''' CTypeCounter    [部門毎 回数カウンタ]   変換処理
        ''' </summary>
        ''' <param name="source">[取得・更新・加減算データ]変換元</param>
        ''' <param name="dest">[取得・更新・加減算データ]変換後(外部でインスタンス作成したものを参照渡しで引き渡し)</param>
        ''' <returns>変換後</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DataObjectV42.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV42.Device.UserAuth.Parameter.CTypeCounter
            ' Department-level type counters go through the library's CTrack class. The user-level
            ' function in CUser takes identical parameter types, so the compiler would not catch a
            ' call to the wrong one.
            Dim objReturn As DataObjectV42.Device.UserAuth.Parameter.CTypeCounter = _
                            DataConvertV42.UnityToUnity.V401toV42.UserAuth.CTrack.ConvertTypeCounter(source, dest)
            Return objReturn
        End Function
        ''' <summary>
        ''' CSizeCounter    [部門毎 印刷枚数カウンタ]   変換処理
        ''' </summary>
        ''' <param name="source">[取得・更新・加減算データ]変換元</param>
        ''' <param name="dest">[取得・更新・加減算データ]変換後(外部でインスタンス作成したものを参照渡しで引き渡し)</param>
        ''' <returns>変換後</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DataObjectV42.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV42.Device.UserAuth.Parameter.CSizeCounter
            ' Same pattern as ConvertTypeCounter, used for the sheet-count counters. The source is
            ' not validated here.
            Dim objReturn As DataObjectV42.Device.UserAuth.Parameter.CSizeCounter = _
                            DataConvertV42.UnityToUnity.V401toV42.UserAuth.CTrack.ConvertSizeCounter(source, dest)
            Return objReturn
        End Function
    End Class
End Namespace
