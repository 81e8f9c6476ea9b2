Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V53toV23.Address
''' <summary>
''' This path stops at v23, so it has two steps: v53 to v30 here, then the v30-to-v23 converter from
''' DataConvertV30.
''' </summary>
Public Class CAbbr

    '************ Function Summary ************
    '
    'Name: CreateCollection
    '
    'Description: chuyển đổi CAbbrCollection từ v53 sang v23
    '
    'Input: CAbbrCollection v53 
    '
    'Output: CAbbrCollection v23
    '
    'Update History: 6.14 create new
    '
    '******************************************
    Public Shared Function CreateCollection(sourceList As DataObjectV53.Device.Address.CAbbrCollection) As DataObjectV23.Device.Address.CAbbrCollection
        Return DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(
            UnityToUnity.V53toV30.Address.CAbbr.CreateCollection(sourceList))

    End Function

    '************ Function Summary ************
    '
    'Name: MoveCollection
    '
    'Description: chuyển dôi CAbbrCollection từ v53 sang v23
    '
    'Input: CAbbrCollection v53 
    '
    'Output: Integer
    '
    'Update History: 6.14 create new
    '
    '******************************************
    Public Shared Function MoveCollection(sourceList As DataObjectV53.Device.Address.CAbbrCollection,
                                          ByRef destList As DataObjectV23.Device.Address.CAbbrCollection, intStartIndex As Integer) As Integer

        ' The v53 list is first converted in full to a v30 collection. Only the v30-to-v23
        ' MoveCollection writes into destList from intStartIndex and returns the integer.
        Return DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.MoveCollection(
            UnityToUnity.V53toV30.Address.CAbbr.CreateCollection(sourceList),
                                                    destList, intStartIndex)
    End Function

    '************ Function Summary ************
    '
    'Name: ConvertItem
    '
    'Description: chuyển đổi CAbbr từ v53 sang v23
    '
    'Input: CAbbr v53 
    '
    'Output: CAbbr v23
    '
    'Update History: 6.14 create new
    '
    '******************************************
    Public Shared Function ConvertItem(source As DataObjectV53.Device.Address.CAbbr,
                                       ByRef dest As DataObjectV23.Device.Address.CAbbr) As DataObjectV23.Device.Address.CAbbr
        ' The first step gets Nothing as dest, so it fills a fresh v30 object. The caller's dest
        ' is handed only to the v30-to-v23 step.
        Return DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(
            UnityToUnity.V53toV30.Address.CAbbr.ConvertItem(source, Nothing), dest)
    End Function


End Class
End Namespace
