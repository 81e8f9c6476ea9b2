' Converts abbreviation entries and collections from V34 to V30 along two separate routes.
' CreateCollection, MoveCollection and ConvertItem do no mapping themselves: they convert to V31
' first and pass the result to the V31-to-V30 converter of the same name. The two Convert
' overloads skip V31 and go straight to V30. They copy members by reflection onto a defaulted V30
' entry and then map EditFlag through the common converter. Because the routes differ, the same
' source can give different V30 objects depending on which method is called.
Imports System

Namespace V34toV30.Address
''' ======================================================================
''' <summary>
''' Abbreviation Data Convert (V34 -> V30)
''' </summary>
''' ======================================================================
Public Class CAbbr

#Region "Public functions"
    ''' =======================================================================
    ''' <summary>
    ''' Create destination collection
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns>DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection</returns>
    ''' ===================================================================
    Public Shared Function CreateCollection( _
       ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbrCollection) _
       As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
        ' The V31 collection is an intermediate only. Its conversion to V30 decides the final
        ' contents.
        Dim v31List As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV31.Address.CAbbr.CreateCollection(sourceList)
        Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V31toV30.Address.CAbbr.CreateCollection(v31List)
    End Function

    ''' =======================================================================
    ''' <summary>
    ''' Move item data to the table of an argument
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <param name="destList"></param>
    ''' <param name="intStartIndex"></param>
    ''' <returns>Integer</returns>
    ''' ===================================================================
    Public Shared Function MoveCollection( _
       ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbrCollection, _
       ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection, _
       ByVal intStartIndex As Integer) As Integer
        ' The V31 stage always builds a new collection. The index and the existing contents of
        ' destList are dealt with only by the V31-to-V30 MoveCollection.
        Dim v31Source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV31.Address.CAbbr.CreateCollection(sourceList)
        Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V31toV30.Address.CAbbr.MoveCollection(v31Source, destList, intStartIndex)
    End Function

    ''' =======================================================================
    ''' <summary>
    ''' Transfer CAbbr from source to dest
    ''' </summary>
    ''' <param name="dest">CAbbr of destination</param>
    ''' <param name="source">CAbbr of  source</param>
    ''' ===================================================================
    Public Shared Function ConvertItem( _
           ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbr, _
           ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr

        ' Nothing is passed as the V31 destination, so only the caller's ByRef dest reaches the
        ' V31-to-V30 step.
        Dim _Temp As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV31.Address.CAbbr.ConvertItem(source, Nothing)
        Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V31toV30.Address.CAbbr.ConvertItem(_Temp, dest)

    End Function

    ''' =======================================================================
    ''' <summary>
    ''' Convert CAbbr collection
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns>DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection</returns>
    ''' ===================================================================
    Public Shared Function Convert( _
       ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbrCollection) _
       As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection

        ' The result is always a new collection, and an empty source gives an empty one. A Nothing
        ' source fails when For Each starts.
        Dim _ResultList As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection

        ' Each item goes through the single-item Convert overload, the direct reflection route,
        ' not through V31 as CreateCollection does.
        For Each _Item As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbr In sourceList
            ' Items are added in source order, so a source of three entries gives a result whose
            ' positions 0 to 2 match it one for one.
            _ResultList.Add(Convert(_Item))
        Next

        Return _ResultList

    End Function

    ''' =======================================================================
    ''' <summary>
    ''' Convert CAbbr
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns>DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr</returns>
    ''' ===================================================================
    Public Shared Function Convert( _
       ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbr) _
       As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr

        ' The typed _Result and the Object variable _Dest refer to the same entry. _Dest is what
        ' goes to the reflection transfer, and _Result is used afterwards.
        Dim _Dest As Object
        Dim _Result As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
        ' Defaults are set before the transfer, so members the transfer writes override them and
        ' members it leaves alone keep the default.
        _Result.SetDefault(True)
        _Dest = _Result
        ' Member values are copied by reflection from the V34 entry onto the V30 entry through
        ' _Dest.
        CTransferByReflection.Transfer(source, _Dest)
        ' EditFlag is assigned after the reflection copy, so the value mapped by GetEditFlag
        ' replaces anything the transfer wrote to it.
        _Result.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV30.Common.CCommon.GetEditFlag(source.EditFlag)

        ' _Result is returned rather than _Dest, giving the caller the typed V30 entry.
        Return _Result

    End Function

#End Region

End Class
End Namespace
