Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address

Namespace V20toV41.Address
''' <summary>
''' V2.0 to V4.1 address abbreviation data is handed to the V4.1 converter in one call for each
''' method. No intermediate versions are built here.
''' </summary>
Public Class CAbbr
    ''' <summary>
    ''' Convert for create object data
    ''' </summary>
    ''' <param name="sourceList">source object list</param>
    ''' <remarks>Convert from object type V2.0 to V4.1</remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbrCollection

        Dim objV4AbbrCollection As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbrCollection                    'Object as V4 object type

        'Convert for create object data
        objV4AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.Address.CAbbr.CreateCollection(sourceList)

        Return objV4AbbrCollection

    End Function
    ''' <summary>
    ''' Convert for moving or inserting data into another object
    ''' </summary>
    ''' <param name="sourceList">source object list</param>
    ''' <param name="destList">destination object list</param>
    ''' <param name="intStartIndex">insert index</param>
    ''' <remarks>Convert from object type V2.0 to V4.1</remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, _
                                            ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbrCollection, _
                                            ByVal intStartIndex As Integer) As Integer

        Dim intInsertCout As Integer                                                                    'Count of Collection data

        'Convert for moving or inserting data into another object
        intInsertCout = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)

        Return intInsertCout

    End Function
    ''' <summary>
    ''' Convert for clone object data
    ''' </summary>
    ''' <param name="source">source object</param>
    ''' <param name="dest">destination object </param>
    ''' <remarks>Convert from object type V2.0 to V4.1</remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr

        'Convert for clone object data
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.Address.CAbbr.ConvertItem(source, dest)

    End Function
End Class
End Namespace
