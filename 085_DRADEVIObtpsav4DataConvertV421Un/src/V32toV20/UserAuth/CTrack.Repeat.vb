' Converts V3.2 user-authentication track data into the V2 data-object types by running each value
' through three converters in a fixed order: V32toV30, then V30toV23, then V23toV20. Each stage
' takes exactly the type that the stage before it returns, so the stages cannot be reordered or
' skipped. The two intermediate stages are always given Nothing as their destination, and only the
' last stage receives the caller's destination object or list. The class keeps no state, and every
' method is shared and returns whatever the final V23toV20 stage returns.
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20
Imports DRADEVIO.bt.psa.v3.DataObjectV32
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV23
Imports DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V32toV30
Imports DRADEVIO.bt.psa.v2.DataObject

Namespace V32toV20.UserAuth
Public Class CTrack
#Region "V3.2型のコレクションをV2型へ変換する"
    ''' <summary>
    ''' V3.2 → V2変換
    ''' </summary>
    ''' <param name="sourceList">変換元</param>
    ''' <returns>変換後</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection
        ' The innermost call runs first. The V3.2 list becomes a V3.0 collection, that becomes a
        ' V2.3 collection, and the V23toV20 stage builds the returned V2 collection from it.
        Dim V23Value As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(V30toV23.UserAuth.CTrack.CreateCollection(V32toV30.UserAuth.CTrack.CreateCollection(sourceList)))
        Return V23Value
    End Function

    ''' <summary>
    ''' V3.2 → V2変換(パラメータ指定Nothingなし)
    ''' </summary>
    ''' <param name="sourceList">変換元</param>
    ''' <param name="destList">変換前・後(要素数は元の要素数以上)</param>
    ''' <param name="intStartIndex">変換前のデータの変換開始位置(変換前コレクションのインデックスを渡す)</param>
    ''' <returns>変換数(変換前の要素数)</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        ' Only this last stage writes into destList. The V3.0 and V2.3 stages still convert the
        ' whole sourceList into complete intermediate collections, so intStartIndex applies to
        ' destList alone. By the doc comment, destList must already hold at least as many elements
        ' as the source.
        Dim intConvCount As Integer = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection( _
            V30toV23.UserAuth.CTrack.CreateCollection(V32toV30.UserAuth.CTrack.CreateCollection(sourceList)), _
            destList, _
            intStartIndex)
        ' The count is handed back unchanged from the V23toV20 MoveCollection call.
        Return intConvCount
    End Function
#End Region
#Region "V3.2型の要素をV2型の要素にコピーする"
    ''' <summary>
    ''' V3.2 → V2変換
    ''' V30は一旦V23へ
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換後</param>
    ''' <returns>変換後Object名</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo
        ' Both intermediate ConvertItem calls get Nothing as their destination, so the caller's
        ' dest is seen only by the final stage. Because dest is ByVal here, a replacement object
        ' made by that stage reaches the caller only through the return value.
        Dim V23Value As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem( _
        V30toV23.UserAuth.CTrack.ConvertItem( _
        V32toV30.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), _
        dest)
        Return V23Value
    End Function
#End Region
#Region "コンポーネントをコピーする(Object指定)"
    Public Overloads Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting
        ' This is the same three-stage chain, applied to the track setting parameter. Only the
        ' last stage gets dest, and that stage's result is returned.
        Dim V23Value As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(
            V30toV23.UserAuth.CTrack.ConvertTrackSetting(
            V32toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing), dest)
        Return V23Value
    End Function
    Public Overloads Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
        ' The type counter goes through the CTrack converter of every stage. It does not use the
        ' CUser counter converters, even though the parameter types match.
        Dim V23Value As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(
            V30toV23.UserAuth.CTrack.ConvertTypeCounter(
            V32toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing), dest)
        Return V23Value
    End Function
    ''' <summary>
    ''' The size counter follows the same path as the type counter above, and dest again reaches
    ''' only the V23toV20 stage.
    ''' </summary>
    Public Overloads Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
        Dim V23Value As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(
            V30toV23.UserAuth.CTrack.ConvertSizeCounter(
            V32toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing), dest)
        Return V23Value
    End Function
#End Region
End Class
End Namespace
