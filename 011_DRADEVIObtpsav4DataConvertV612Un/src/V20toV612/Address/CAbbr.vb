' Converts CAbbr entries and collections from the V2.0 model to V6.1.2 by chaining the V2.0→V2.3,
' V2.3→V3.0 and V3.0→V6.1.2 stage converters. Each method builds the intermediate V2.3 and V3.0
' objects for a single call and returns only the V6.1.2 result.
Option Strict On

Imports System.Runtime.InteropServices.Marshal
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity

Namespace V20toV612.Address
    Public Class CAbbr


        ''' <summary>
        ''' 宛名の変換を行う
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbrCollection

            ' The whole V2.0 collection is turned into a V2.3 collection and then a V3.0
            ' collection before the V6.1.2 one is created.
            Return (V30toV612.Address.CAbbr.CreateCollection(V23toV30.Address.CAbbr.CreateCollection(V20toV23.Address.CAbbr.CreateCollection(sourceList))))

        End Function

        ''' <summary>
        ''' 宛名の変換を行う
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

            ' Unlike CreateCollection, the last stage here moves into the caller's destList
            ' starting at intStartIndex. The first two stages still produce full intermediate
            ' collections.
            Dim oPreList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection = V23toV30.Address.CAbbr.CreateCollection(V20toV23.Address.CAbbr.CreateCollection(sourceList))

            Return (V30toV612.Address.CAbbr.MoveCollection(oPreList, destList, intStartIndex))

        End Function

        ''' <summary>
        ''' 宛名情報の変換を行う
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbr

            Dim oPreSource As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr = source
            ' These are left as Nothing as placeholder destinations; the chain passes the stage
            ' return values on.
            Dim oPreSourceuV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr = Nothing
            Dim oPreDest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
            Dim oDest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr = Nothing

            oPreDest = V23toV30.Address.CAbbr.ConvertItem(V20toV23.Address.CAbbr.ConvertItem(oPreSource, oPreSourceuV23), oDest)

            ' Only this final step sees the caller's ByRef dest.
            Return (V30toV612.Address.CAbbr.ConvertItem(oPreDest, dest))

        End Function

    End Class
End Namespace
