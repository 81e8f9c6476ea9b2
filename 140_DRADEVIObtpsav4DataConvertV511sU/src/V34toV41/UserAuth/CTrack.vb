' Exposes V34-to-V4.1 conversions for track data. Each public function passes its arguments
' unchanged to the same-named function of DataConvertV41.UnityToUnity.V34toV41.UserAuth.CTrack and
' returns that result. CreateCollection builds a new V4.1 collection, and MoveCollection writes
' into an existing one from intStartIndex and reports a count. ConvertItem, ConvertTrackSetting,
' ConvertTypeCounter and ConvertSizeCounter each handle a single object. The class keeps no state
' of its own, so calls need no particular order.
Imports DataObjectOld34 = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth
Imports DataObjectNew411 = DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports ParameterObjectOld34 = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter
Imports ParameterObjectNew411 = DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter


Namespace V34toV41.UserAuth

    ''' <summary>
    ''' CTrackInfoを変換する関数を提供するクラスです。<BR/>
    ''' 基本的にプロパティは同名であることを前提にしています。
    ''' </summary>
    Public Class CTrack

#Region "関数"

        ''' <summary>
        ''' CTrackInfoCollectionを作成する関数です。
        ''' </summary>
        ''' <param name="sourceList">作成元のプロパティ配列</param>
        ''' <returns>作成したプロパティ配列</returns>
        ''' <remarks>編集フラグは全て[01:新規]に変換されます。</remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectOld34.CTrackInfoCollection) As DataObjectNew411.CTrackInfoCollection
            Dim result As DataObjectNew411.CTrackInfoCollection = DataConvertV41.UnityToUnity.V34toV41.UserAuth.CTrack.CreateCollection(sourceList)
            Return result
        End Function

        ''' <summary>
        ''' V34のCTrackInfoCollectionの内容をV41のCTrackInfoCollectionに移し変える関数です。<BR/>
        ''' 基本的にプロパティは同名であることを前提にしています。
        ''' </summary>
        ''' <param name="sourceList">作成元のプロパティ配列</param>
        ''' <param name="destList">作成先のプロパティ配列</param>
        ''' <param name="intStartIndex">作成元のプロパティ開始インデックス</param>
        ''' <returns>作成したプロパティの個数</returns>
        ''' <remarks>編集フラグは全て[01:新規]に変換されます。</remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectOld34.CTrackInfoCollection, ByRef destList As DataObjectNew411.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' The count comes straight from the delegate, and intStartIndex is not range-checked
            ' here. destList is ByRef, so if the delegate replaces the collection through a ByRef
            ' parameter, the caller's variable sees the new one.
            Dim result As Integer = DataConvertV41.UnityToUnity.V34toV41.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
            Return result
        End Function


        ''' <summary>
        ''' 1つのプロパティの内容をV34のCTrackInfoからV41のCTrackInfoにコピーする関数です。<BR/>
        ''' 基本的にプロパティは同名であることを前提にしています。
        ''' </summary>
        ''' <param name="source">変換元のインスタンス</param>
        ''' <param name="dest">変換先のインスタンス</param>
        ''' <returns>変換後のインスタンス</returns>
        ''' <remarks>編集フラグは全て[01:新規]に変換されます。</remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectOld34.CTrackInfo, ByVal dest As DataObjectNew411.CTrackInfo) As DataObjectNew411.CTrackInfo
            ' dest is ByVal in this wrapper, so even if the delegate builds a new CTrackInfo, the
            ' caller's own variable is not replaced; use the returned instance.
            Dim result As DataObjectNew411.CTrackInfo = DataConvertV41.UnityToUnity.V34toV41.UserAuth.CTrack.ConvertItem(source, dest)
            Return result
        End Function

        ''' <summary>
        '''V34のCTrackSettingをV41のCTrackSettingにコピーする関数です。<BR/>
        ''' プロパティは同名であることを前提にしています。
        ''' </summary>
        ''' <param name="source">変換元のインスタンス</param>
        ''' <param name="dest">変換先のインスタンス</param>
        ''' <returns>変換後のインスタンス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As ParameterObjectOld34.CTrackSetting, ByRef dest As ParameterObjectNew411.CTrackSetting) As ParameterObjectNew411.CTrackSetting
            ' Unlike ConvertItem, dest is ByRef here, so the caller's variable can receive an
            ' instance created further down the chain.
            Dim result As ParameterObjectNew411.CTrackSetting = DataConvertV41.UnityToUnity.V34toV41.UserAuth.CTrack.ConvertTrackSetting(source, dest)
            Return result
        End Function

        ''' <summary>
        ''' Converts a V34 CTypeCounter to the V4.1 type by the same forwarding pattern, taking dest
        ''' ByRef like ConvertTrackSetting.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As ParameterObjectOld34.CTypeCounter, ByRef dest As ParameterObjectNew411.CTypeCounter) As ParameterObjectNew411.CTypeCounter
            Dim result As ParameterObjectNew411.CTypeCounter = DataConvertV41.UnityToUnity.V34toV41.UserAuth.CTrack.ConvertTypeCounter(source, dest)
            Return result
        End Function

        ''' <summary>
        ''' Same forwarding as ConvertTypeCounter, for the size counter; the result is whatever the
        ''' delegate returns.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As ParameterObjectOld34.CSizeCounter, ByRef dest As ParameterObjectNew411.CSizeCounter) As ParameterObjectNew411.CSizeCounter
            Dim result As ParameterObjectNew411.CSizeCounter = DataConvertV41.UnityToUnity.V34toV41.UserAuth.CTrack.ConvertSizeCounter(source, dest)
            Return result
        End Function
#End Region
    End Class
End Namespace
