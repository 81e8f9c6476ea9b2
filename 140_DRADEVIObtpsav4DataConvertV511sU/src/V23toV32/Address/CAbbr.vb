' Converts v2.3 address-abbreviation data, as single items or as collections, into the v3.2 form
' by chaining two existing converters. Each method first runs the V23toV30 conversion and then
' hands that v3.0 result to the matching V30toV32 method, returning whatever the second step
' returns. No state is kept between calls.
#Region "<Imports>"
Imports System.Xml.Schema
Imports DRADEVIO.bt.psa.v4
#Region "Components - Objects"
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address
Imports ObjV32 = DRADEVIO.bt.psa.v3.DataObjectV32
Imports ObjV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports ObjV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V30toV32
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30
#End Region
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address
Imports ObjV401 = DRADEVIO.bt.psa.v4.DataObjectV40
#End Region

Namespace V23toV32.Address
    Public Class CAbbr

#Region "CreateCollection"
        ''' <summary>
        ''' The whole source list is converted to v3.0 first, and the v3.2 collection is then built
        ''' from that intermediate collection.
        ''' </summary>
        Public Shared Function CreateCollection(sourceList As ObjV23.Device.Address.CAbbrCollection) As ObjV32.Device.Address.CAbbrCollection
            Return V30toV32.Address.CAbbr.CreateCollection( _
                                V23toV30.Address.CAbbr.CreateCollection(sourceList))
        End Function
#End Region

#Region "MoveCollection"
        ''' <summary>
        ''' The v3.0 collection is built in full before the move starts. destList and intStartIndex
        ''' reach only the V30toV32 step, and its Integer result is returned unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(sourceList As ObjV23.Device.Address.CAbbrCollection, ByRef destList As ObjV32.Device.Address.CAbbrCollection, intStartIndex As Integer) As Integer
            Return V30toV32.Address.CAbbr.MoveCollection( _
                                    V23toV30.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)
        End Function
#End Region

#Region "ConvertItem"
        ''' <param name="source">変換元構成オブジェクト</param>
        ''' <param name="dest">変換先構成オブジェクト</param>
        Public Shared Function ConvertItem(source As ObjV23.Device.Address.CAbbr, ByRef dest As ObjV32.Device.Address.CAbbr) As ObjV32.Device.Address.CAbbr
            ' The first step gets Nothing as its destination, so the v3.0 object exists only as
            ' that call's return value. The caller's dest is used only in the second step.
            Return V30toV32.Address.CAbbr.ConvertItem( _
                            V23toV30.Address.CAbbr.ConvertItem(source, Nothing), dest)
        End Function
#End Region

    End Class
End Namespace
