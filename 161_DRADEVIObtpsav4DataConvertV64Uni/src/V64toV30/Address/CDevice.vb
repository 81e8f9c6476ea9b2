' Converts address-book data, namely abbreviated entries, group entries and program keys, from the
' V64 model to V30. Most methods take a two-hop route: UnityToUnity.V64toV31 builds a V31 object,
' and UnityToUnity.V31toV30 turns it into the V30 result. The two CAbbr.Convert overloads take a
' different route. They copy matching properties straight from V64 to V30 by reflection onto a
' defaulted object and map the edit flag separately. No state is shared between calls.
Imports KMV64 = DRADEVIO.bt.psa.v4.DataObjectV64
Imports V31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports V20 = DRADEVIO.bt.psa.v2.DataObject
Imports KMV30 = DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V64toV30
Imports KM30toV23 = DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V30toV23
Imports KM23toV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20

Namespace V64toV30.Address
''' <summary>
''' Abbreviated address entries. It offers both the V31-routed converters and a direct
''' reflection-based conversion.
''' </summary>
Public Class CAbbr
    ''' <summary>
    ''' The V31 collection is a new intermediate, and the V30 collection returned is built from it.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As KMV64.Device.Address.CAbbrCollection) As V30.Device.Address.CAbbrCollection

        Dim sourceV31 As V31.Device.Address.CAbbrCollection = UnityToUnity.V64toV31.Address.CAbbr.CreateCollection(sourceList)

        Return UnityToUnity.V31toV30.Address.CAbbr.CreateCollection(sourceV31)

    End Function

    ''' <summary>
    ''' The full V31 collection is built first. Only the V31-to-V30 MoveCollection sees destList and
    ''' intStartIndex, and its Integer result is returned unchanged.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As KMV64.Device.Address.CAbbrCollection, ByRef destList As V30.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

        Dim sourceV31 As V31.Device.Address.CAbbrCollection = UnityToUnity.V64toV31.Address.CAbbr.CreateCollection(sourceList)

        Return UnityToUnity.V31toV30.Address.CAbbr.MoveCollection(sourceV31, destList, intStartIndex)

    End Function

    ''' <summary>
    ''' The V31 hop gets Nothing as its destination, so it creates a new V31 entry. The caller's
    ''' ByRef dest is filled or replaced only at the V31-to-V30 hop.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As KMV64.Device.Address.CAbbr, _
                                ByRef dest As V30.Device.Address.CAbbr) As V30.Device.Address.CAbbr


        Dim sourceV31 As V31.Device.Address.CAbbr = UnityToUnity.V64toV31.Address.CAbbr.ConvertItem(source, Nothing)

        Return UnityToUnity.V31toV30.Address.CAbbr.ConvertItem(sourceV31, dest)
    End Function

    ''' <summary>
    ''' Converts each entry with the single-item Convert and keeps the source order. An empty source
    ''' gives an empty collection.
    ''' </summary>
    Public Shared Function Convert(ByVal sourceList As KMV64.Device.Address.CAbbrCollection) As V30.Device.Address.CAbbrCollection

        Dim destList As New V30.Device.Address.CAbbrCollection

        Dim source As KMV64.Device.Address.CAbbr
        For Each source In sourceList
            destList.Add(Convert(source))
        Next

        Return destList

    End Function

    ''' <summary>
    ''' Copies properties by reflection instead of going through V31, so any V64 data with no
    ''' matching V30 property is dropped.
    ''' </summary>
    Public Shared Function Convert(ByVal source As KMV64.Device.Address.CAbbr) As V30.Device.Address.CAbbr
        Dim objDest As Object
        Dim dest As New V30.Device.Address.CAbbr
        ' Defaults are set before the transfer, so V30 properties that reflection does not fill
        ' keep their default values.
        dest.SetDefault(True)
        objDest = dest
        ' dest is returned afterwards, not objDest, so the result depends on Transfer filling the
        ' same instance that objDest refers to.
        CTransferByReflection.Transfer(source, objDest)
        ' Set after the transfer so the mapped edit flag overrides any value reflection copied
        ' across.
        dest.EditFlag = UnityToUnity.V64toV30.Common.CCommon.GetEditFlag(source.EditFlag)
        Return dest
    End Function

End Class
''' <summary>
''' Group entries are always converted through V31, both for whole collections and for single items.
''' </summary>
Public Class CGroupAbbr


    ''' <summary>
    ''' Converts the whole group collection with the V64-to-V31 converter and then the V31-to-V30
    ''' converter.
    ''' </summary>
    Public Shared Function Convert(ByVal sourceList As KMV64.Device.Address.CGroupAbbrCollection) _
        As V30.Device.Address.CGroupAbbrCollection

        Dim destListV31 As New V31.Device.Address.CGroupAbbrCollection

        destListV31 = UnityToUnity.V64toV31.Address.CGroupAbbr.Convert(sourceList)

        Return UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(destListV31)

    End Function


    ''' <summary>
    ''' Converts a single group entry through a new V31 intermediate.
    ''' </summary>
    Public Shared Function Convert(ByVal source As KMV64.Device.Address.CGroupAbbr) As V30.Device.Address.CGroupAbbr

        Dim sourceV31 As V31.Device.Address.CGroupAbbr = UnityToUnity.V64toV31.Address.CGroupAbbr.Convert(source)

        Return UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(sourceV31)

    End Function

End Class
''' <summary>
''' Program keys follow the same two-hop route through V31 as group entries.
''' </summary>
Public Class CProgramKey
    ''' <summary>
    ''' Converts the collection in two whole-collection passes, first to V31 and then to V30.
    ''' </summary>
    Public Shared Function Convert(ByVal sourceList As KMV64.Device.Address.CProgramKeyCollection) As V30.Device.Address.CProgramKeyCollection

        Dim destListV31 As New V31.Device.Address.CProgramKeyCollection

        destListV31 = UnityToUnity.V64toV31.Address.CProgramKey.Convert(sourceList)

        Return UnityToUnity.V31toV30.Address.CProgramKey.Convert(destListV31)

    End Function

    ''' <summary>
    ''' Converts a single program key by creating a V31 intermediate and then converting it to V30.
    ''' </summary>
    Public Shared Function Convert(ByVal source As KMV64.Device.Address.CProgramKey) As V30.Device.Address.CProgramKey

        Dim sourceV31 As V31.Device.Address.CProgramKey = UnityToUnity.V64toV31.Address.CProgramKey.Convert(source)

        Return UnityToUnity.V31toV30.Address.CProgramKey.Convert(sourceV31)

    End Function


End Class

End Namespace
