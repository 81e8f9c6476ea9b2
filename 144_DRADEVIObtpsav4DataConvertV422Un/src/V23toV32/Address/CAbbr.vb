Option Explicit On
Option Strict On
Imports System.Xml.Serialization

Namespace V23toV32.Address
''' <summary>
''' Address Class
''' </summary>
Public Class CAbbr

#Region " Functions "
    ''' <summary>
    ''' Create a new collection
    ''' </summary>
    ''' <param name="sourceList">Select a collection which you want to convert</param>
    ''' <returns>Collection which has been converted</returns>
    Public Shared Function CreateCollection(ByVal sourceList As psa.v2.DataObjectV23.Device.Address.CAbbrCollection) As psa.v3.DataObjectV32.Device.Address.CAbbrCollection

        ' Create a new collection
        Dim destList As psa.v3.DataObjectV32.Device.Address.CAbbrCollection

        ' The V2.3 list goes to V3.0 first, and that result is then converted to V3.2. The order
        ' cannot change, because the V3.0 to V3.2 converter takes only V3.0 collection types.
        destList = v4.DataConvertV422.UnityToUnity.V30toV32.Address.CAbbr.CreateCollection( _
               v4.DataConvertV422.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList))
        ' Return 
        Return destList

    End Function

    ''' <summary>
    ''' Append a collection 
    ''' </summary>
    ''' <param name="sourceList">Select a collection which you want to convert</param>
    ''' <param name="destList">Select a collection which is added </param>
    ''' <param name="intStartIndex">Start point of a collection added converted collection</param>
    ''' <returns>Number of converted data ( When convert was failed, it returns -1 )</returns>
    Public Shared Function MoveCollection(ByVal sourceList As psa.v2.DataObjectV23.Device.Address.CAbbrCollection, _
         ByRef destList As psa.v3.DataObjectV32.Device.Address.CAbbrCollection, _
            ByVal intStartIndex As Integer) As Integer

        ' Create a new collection
        Dim TmpDestList As psa.v3.DataObjectV30.Device.Address.CAbbrCollection

        ' This step only builds a fresh V3.0 collection from the source. Nothing is appended to
        ' destList until the next call.
        TmpDestList = v4.DataConvertV422.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)
        ' The count, or -1 on failure, comes straight from the V3.0 to V3.2 MoveCollection.
        ' Because destList is ByRef, that call may also replace the caller's collection.
        Return v4.DataConvertV422.UnityToUnity.V30toV32.Address.CAbbr.MoveCollection(TmpDestList, destList, intStartIndex)

    End Function

    ''' <summary>
    ''' convert item
    ''' </summary>
    ''' <param name="source">target item</param>
    ''' <param name="dest">initialize data</param>
    ''' <returns>Converted item</returns>
    Public Shared Function ConvertItem(ByVal source As psa.v2.DataObjectV23.Device.Address.CAbbr, _
                        ByRef dest As psa.v3.DataObjectV32.Device.Address.CAbbr) _
                        As psa.v3.DataObjectV32.Device.Address.CAbbr


        'method to store V3.0 items
        Dim v30Address As psa.v3.DataObjectV30.Device.Address.CAbbr

        'convert processing to V3.0
        v30Address = v4.DataConvertV422.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, Nothing)

        'convert processing to V3.2
        Return v4.DataConvertV422.UnityToUnity.V30toV32.Address.CAbbr.ConvertItem(v30Address, dest)


    End Function

#End Region

End Class
End Namespace
