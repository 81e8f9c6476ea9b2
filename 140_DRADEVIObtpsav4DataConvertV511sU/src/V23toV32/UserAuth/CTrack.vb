' Converts v2.3 tracking data to v3.2: track-info collections, single track-info items, track
' settings, and type and size counters. Every method chains two existing converters, first
' V23toV30 and then the same-named V30toV32 method, and returns the second result unchanged.
' Item-level methods give the first step Nothing as its destination, so the v3.0 objects exist
' only as intermediate return values.
#Region "<Imports>"
Imports System
Imports System.Xml.Schema
Imports DRADEVIO.bt.psa.v4
#Region "Components - Objects"
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter
Imports ObjV32 = DRADEVIO.bt.psa.v3.DataObjectV32
Imports ObjV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports ObjV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V30toV32
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30
#End Region
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter
Imports ObjV401 = DRADEVIO.bt.psa.v4.DataObjectV40
#End Region

Namespace V23toV32.UserAuth
    Public Class CTrack

#Region "CreateCollection"
        ''' <summary>
        ''' The whole collection is converted to v3.0 before the v3.2 collection is built from it.
        ''' </summary>
        Public Shared Function CreateCollection(sourceList As ObjV23.Device.UserAuth.CTrackInfoCollection) As ObjV32.Device.UserAuth.CTrackInfoCollection
            Return V30toV32.UserAuth.CTrack.CreateCollection(V23toV30.UserAuth.CTrack.CreateCollection(sourceList))
        End Function
#End Region

#Region "MoveCollection"
        ''' <summary>
        ''' The v3.0 collection is built in full before anything is moved. destList and
        ''' intStartIndex reach only the V30toV32 step, and its Integer result is returned as is.
        ''' </summary>
        Public Shared Function MoveCollection(sourceList As ObjV23.Device.UserAuth.CTrackInfoCollection, ByRef destList As ObjV32.Device.UserAuth.CTrackInfoCollection, intStartIndex As Integer) As Integer
            Return V30toV32.UserAuth.CTrack.MoveCollection(V23toV30.UserAuth.CTrack.CreateCollection(sourceList), destList, intStartIndex)
        End Function
#End Region

#Region "Create and Convert Table"
        ''' <param name="source">Conversion source configuration</param>
        ''' <param name="dest">Conversion destination configuration</param>
        Public Shared Function ConvertItem(source As ObjV23.Device.UserAuth.CTrackInfo, dest As ObjV32.Device.UserAuth.CTrackInfo) As ObjV32.Device.UserAuth.CTrackInfo
            ' Unlike the other methods here, dest is taken by value, so the caller should rely on
            ' the returned object rather than on its own variable being replaced.
            Return V30toV32.UserAuth.CTrack.ConvertItem(V23toV30.UserAuth.CTrack.ConvertItem(source, Nothing), dest)
        End Function
#End Region

#Region "ConvertTrackSetting"
        ''' <summary>
        ''' The track setting goes through the same chain, and dest is used only by the V30toV32
        ''' step.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(source As ObjV23.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As ObjV32.Device.UserAuth.Parameter.CTrackSetting) As ObjV32.Device.UserAuth.Parameter.CTrackSetting
            Return V30toV32.UserAuth.CTrack.ConvertTrackSetting(V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), dest)
        End Function
#End Region

#Region "ConvertTypeCounter"
        ''' <summary>
        ''' The counter conversions follow the same pattern: the v3.0 counter is built from Nothing,
        ''' then passed with dest to the second step.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(source As ObjV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As ObjV32.Device.UserAuth.Parameter.CTypeCounter) As ObjV32.Device.UserAuth.Parameter.CTypeCounter
            Return V30toV32.UserAuth.CTrack.ConvertTypeCounter(V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), dest)
        End Function

#End Region

#Region "ConvertSizeCounter"
        Public Shared Function ConvertSizeCounter(source As ObjV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As ObjV32.Device.UserAuth.Parameter.CSizeCounter) As ObjV32.Device.UserAuth.Parameter.CSizeCounter
            ' As with the type counter, the caller receives the v3.2 size counter from the return
            ' value of the second step.
            Return V30toV32.UserAuth.CTrack.ConvertSizeCounter(V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), dest)
        End Function
#End Region

    End Class
End Namespace
