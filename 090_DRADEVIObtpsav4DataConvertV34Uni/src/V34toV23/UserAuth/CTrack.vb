' Converts track information, track settings and type and size counters from V34 to V23 in two
' stages, first to V30 and then from V30 to V23. No field is mapped in this class. Every method
' builds the V30 intermediate with the matching V34-to-V30 CTrack method, passing Nothing or no
' destination, and gives that intermediate to the V30-to-V23 method of the same name. Only that
' second stage sees the caller's destination and produces the return value. MoveCollection is the
' exception to the name matching: it builds its intermediate with CreateCollection rather than a
' move.
Imports System

Namespace V34toV23.UserAuth
''' ======================================================================
''' <summary>
''' Class Convert and Transfer data of CTrack
''' </summary>
''' ======================================================================
Public Class CTrack

#Region "Function Tranfer"
    ''' ======================================================================
    ''' <summary>
    ''' Transfer data from source to dest
    ''' </summary>
    ''' <param name="sourceList">source data</param>
    ''' ======================================================================
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection
        ' The whole source collection becomes a new V30 collection before anything is converted to
        ' V23.
        Dim _Temp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV30.UserAuth.CTrack.CreateCollection(sourceList)
        Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(_Temp)
    End Function
    ''' <summary>
    ''' The start index and the integer result belong to the V30-to-V23 MoveCollection. This method
    ''' adds no bounds check of its own.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        ' CreateCollection is used here, not MoveCollection, because the intermediate only needs a
        ' new V30 collection that holds every source item. The index applies to the V23
        ' destination only.
        Dim _Temp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV30.UserAuth.CTrack.CreateCollection(sourceList)
        Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V30toV23.UserAuth.CTrack.MoveCollection(_Temp, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' Unlike the other converters in this class, dest is ByVal here. If the second stage puts
    ''' another object in place of dest, the caller sees it only through the return value.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo
        ' Nothing is passed as the intermediate destination, so each call works on its own V30
        ' item.
        Dim _Temp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV30.UserAuth.CTrack.ConvertItem(source, Nothing)
        Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(_Temp, dest)
    End Function

    Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting
        ' Track settings follow the same two-stage path. The caller's ByRef dest is forwarded only
        ' to the V30-to-V23 call.
        Dim _Temp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
        Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(_Temp, dest)
    End Function

    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
        ' Type counters are taken from the V34-to-V30 CTrack converter, not from a shared counter
        ' converter, so changes to counter mapping have to be made there.
        Dim _Temp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
        Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(_Temp, dest)
    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
        ' Size counters follow the same pattern as type counters, with the caller's dest used only
        ' in the final stage.
        Dim _Temp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
        Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(_Temp, dest)
    End Function

#End Region

End Class
End Namespace
