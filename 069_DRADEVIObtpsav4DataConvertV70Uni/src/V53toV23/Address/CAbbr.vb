' Converts V53 abbreviated address entries, singly or as collections, to the V23 model in two
' steps. The first step goes from V53 to V30 with the V70 library, then the second goes from V30
' to V23 with the V30 library. The V30 object in each method is a local intermediate that the
' second step consumes.
Namespace V53toV23.Address
Public Class CAbbr
    Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV53.Device.Address.CAbbrCollection) As v2.DataObjectV23.Device.Address.CAbbrCollection

        Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection = Nothing
        objV30 = v4.DataConvertV70.UnityToUnity.V53toV30.Address.CAbbr.CreateCollection(sourceList)
        Return v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(objV30)
    End Function
    ''' <summary>
    ''' Only the second step moves data into destList from intStartIndex. The first step just calls
    ''' CreateCollection on sourceList.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV53.Device.Address.CAbbrCollection, ByRef destList As v2.DataObjectV23.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection = Nothing
        objV30 = v4.DataConvertV70.UnityToUnity.V53toV30.Address.CAbbr.CreateCollection(sourceList)
        Return v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.MoveCollection(objV30, destList, intStartIndex)

    End Function
    Public Shared Function ConvertItem(ByVal source As v4.DataObjectV53.Device.Address.CAbbr, ByRef dest As v2.DataObjectV23.Device.Address.CAbbr) As v2.DataObjectV23.Device.Address.CAbbr
        Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr = Nothing
        objV30 = v4.DataConvertV70.UnityToUnity.V53toV30.Address.CAbbr.ConvertItem(source, objV30)
        Return v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(objV30, dest)
    End Function
End Class
End Namespace
