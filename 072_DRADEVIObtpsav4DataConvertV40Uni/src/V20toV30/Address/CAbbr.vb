' Converts abbreviated-address data from the 2.0 object model to 3.0 in two stages rather than
' directly. The V20toV23 converter first produces 2.3 objects, and the V23toV30 converter in the
' v4 conversion library turns those into 3.0 objects. There are three shared functions: one builds
' a whole collection, one appends into an existing collection from a start index, and one converts
' a single item. Each follows this chain and adds no logic of its own, so field mapping lives in
' the two stage converters.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Address
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common

Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V23toV30.Address

Namespace V20toV30.Address
    ''' <summary>
    ''' 変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr

        ''' <summary>
        ''' Dto2Dto
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.Address.CAbbrCollection) As v3.DataObjectV30.Device.Address.CAbbrCollection

            Dim tempcollection As v2.DataObjectV23.Device.Address.CAbbrCollection
            Dim returnCollection As v3.DataObjectV30.Device.Address.CAbbrCollection
            ' The intermediate 2.3 collection exists only inside this call and is dropped once the
            ' second stage has built the 3.0 collection.
            tempcollection = v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)

            returnCollection = v4.DataConvertV40.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(tempcollection)

            Return returnCollection

        End Function

        ''' <summary>
        ''' Dto2Dto
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection( _
            ByVal sourceList As v2.DataObject.Device.Address.CAbbrCollection, ByRef destList As v3.DataObjectV30.Device.Address.CAbbrCollection, _
            ByVal intStartIndex As Integer) As Integer
            Dim tempSourceList As v2.DataObjectV23.Device.Address.CAbbrCollection
            ' The whole source list is converted to 2.3 first, including any items before
            ' intStartIndex. The index and the Integer result are interpreted only by the
            ' second-stage MoveCollection.
            tempSourceList = v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)

            Return v4.DataConvertV40.UnityToUnity.V23toV30.Address.CAbbr.MoveCollection(tempSourceList, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' Dto2Dto
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.Address.CAbbr, ByRef dest As v3.DataObjectV30.Device.Address.CAbbr) As v3.DataObjectV30.Device.Address.CAbbr

            Dim sourceTemp As v2.DataObject.Device.Address.CAbbr = source
            Dim destTempOther As v3.DataObjectV30.Device.Address.CAbbr
            Dim destTemp As v2.DataObjectV23.Device.Address.CAbbr
            Dim destTempOtherA As v2.DataObjectV23.Device.Address.CAbbr = Nothing


            ' destTempOtherA starts as Nothing, so the first stage receives no existing 2.3 item
            ' to fill. The caller's dest goes only to the second stage, and the 3.0 item returned
            ' is whatever that stage returns.
            destTemp = v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(sourceTemp, destTempOtherA)
            destTempOther = v4.DataConvertV40.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(destTemp, dest)

            Return destTempOther

        End Function
    End Class
End Namespace
