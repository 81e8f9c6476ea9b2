' Converts track data from the 2.0 model to the 3.2 model by routing every call through three
' single-step converters in the order 2.0 to 2.3, 2.3 to 3.0, 3.0 to 3.2. Collections are rebuilt
' whole at 2.3 and 3.0. MoveCollection then lets the 3.2 stage place the 3.0 items into the
' caller's existing collection from intStartIndex and returns that stage's count, while
' CreateCollection lets that stage build the final collection itself. Single items and the track,
' type-counter and size-counter settings follow the same chain, with only the caller's dest handed
' to the last stage.
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObject

Imports DRADEVIO.bt.psa.v2.DataConvertV23

Imports DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V20toV32.UserAuth
''' <summary>
''' Every member is Shared and this class keeps no state. The only data passed between stages is
''' each stage's return value, so a failure in an earlier stage stops the chain before dest is ever
''' handed on.
''' </summary>
Public Class CTrack

    ''' <summary>Create New Collection(Track)</summary>
    ''' <param name="sourceList">Source List</param>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection

        '2.0->2.3->3.0->3.2
        Dim destList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection = _
            DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV32.UserAuth.CTrack.CreateCollection( _
            DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)))

        'Return 
        Return destList

    End Function

    ''' <summary>Move Collection(Track)</summary>
    ''' <param name="sourceList">Source List</param>
    ''' <param name="destList">Dest List</param>
    ''' <param name="intStartIndex">Dest Index</param>
    ''' <returns>Count of items created in the destination collection</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection( _
            ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
            ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection, _
            ByVal intStartIndex As Integer) As Integer

        '2.0->2.3->3.0->3.2
        Dim intReturnValue As Integer = _
            DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV32.UserAuth.CTrack.MoveCollection( _
            DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)), _
                destList, intStartIndex)

        'Return 
        Return intReturnValue

    End Function

    ''' <summary> Convert  Track-Item</summary>
    ''' <param name="source">変換元アイテム</param>
    ''' <returns>変換先アイテム</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo, _
            ByVal dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo

        '2.0->2.3->3.0->3.2
        Dim cResult32 As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo = _
            DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV32.UserAuth.CTrack.ConvertItem( _
            DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)

        'Return
        Return cResult32

    End Function

#Region "Local Authentication"

    ''' <summary>Convert DataObject Class(Track Setting)</summary>
    ''' <param name="source">Source DataObject</param>
    ''' <param name="dest">Dest DataObject</param>
    ''' <returns>Dest DataObject</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, _
            ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting

        Dim cSource As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting = source

        'Convert 2.0 to 2.3
        Dim cTemp23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = Nothing
        ' cTemp23 starts as Nothing, so the 2.3 stage is given no existing object to fill, and its
        ' return value is what carries the data forward.
        Dim cResult23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = _
            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(cSource, cTemp23)

        'Convert 2.3 to 3.0
        Dim cTemp30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing
        ' Takes cResult23 rather than cTemp23, so the chain depends only on what the 2.3 stage
        ' returns. Its 3.0 output type is the only input the 3.2 stage accepts.
        Dim cResult30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = _
            DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(cResult23, cTemp30)

        'Convert 3.0 to 3.2
        Dim cResult32 As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting = _
            DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV32.UserAuth.CTrack.ConvertTrackSetting(cResult30, dest)

        'Return
        Return cResult32
    End Function

#End Region

#Region "External Server Authentication"

    ''' <summary>Convert DataObject Class(Type Counter Setting)</summary>
    ''' <param name="source">Source DataObject</param>
    ''' <param name="dest">Dest DataObject</param>
    ''' <returns>Dest DataObject</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
            ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter

        ' Type counters follow the same 2.0, 2.3, 3.0, 3.2 order. Each stage is the CTrack
        ' converter of its version, which is what separates this method from the CUser method of
        ' the same name and parameter types.
        Dim cSource As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter = source

        'Convert 2.0 to 2.3
        Dim cTemp23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
        ' If this 2.0 to 2.3 stage throws, neither later stage runs and dest is left as the caller
        ' passed it.
        Dim cResult23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = _
            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(cSource, cTemp23)

        'Convert 2.3 to 3.0
        Dim cTemp30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
        ' The 3.0 stage reads cResult23; cTemp30 only supplies the Nothing destination.
        Dim cResult30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = _
            DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(cResult23, cTemp30)

        'Convert 3.0 to 3.2
        Dim cResult32 As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter = _
            DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV32.UserAuth.CTrack.ConvertTypeCounter(cResult30, dest)

        'Return
        Return cResult32
    End Function

    ''' <summary>Convert DataObject Class(Size Counter Setting)</summary>
    ''' <param name="source">Source DataObject</param>
    ''' <param name="dest">Dest DataObject</param>
    ''' <returns>Dest DataObject</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
            ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter

        ' Size counters use the same three hops, and only the final 3.2 stage sees the caller's
        ' dest. The 2.3 and 3.0 objects built along the way are never returned to the caller.
        Dim cSource As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter = source

        'Convert 2.0 to 2.3
        Dim cTemp23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
        ' Same Nothing-destination pattern as the type counter, so the first stage's return value
        ' is the only thing carried on.
        Dim cResult23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = _
            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(cSource, cTemp23)

        'Convert 2.3 to 3.0
        Dim cTemp30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
        ' As in the other setting converters, the final stage consumes the 3.0 result, not
        ' cTemp30, and the 3.2 result it returns is passed back unchanged.
        Dim cResult30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = _
            DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(cResult23, cTemp30)

        'Convert 3.0 to 3.2
        Dim cResult32 As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter = _
            DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV32.UserAuth.CTrack.ConvertSizeCounter(cResult30, dest)

        'Return
        Return cResult32
    End Function

#End Region

End Class
End Namespace
