' Converts address-book abbreviation entries from V53 to V30 data objects along two paths.
' CreateCollection, MoveCollection and ConvertItem step through the V31 format, running the
' V53toV31 converter and then the V31toV30 one. The Convert overloads instead copy matching
' properties straight from V53 to V30 by reflection and then map the edit flag.
Imports DRADEVIO.bt.psa.v3

Namespace V53toV30.Address
Public Class CAbbr

    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection) As DataObjectV30.Device.Address.CAbbrCollection

        Return DataConvertV72.UnityToUnity.V31toV30.Address.CAbbr.CreateCollection(DataConvertV72.UnityToUnity.V53toV31.Address.CAbbr.CreateCollection(sourceList))
    End Function

    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection, _
                                            ByRef destList As DataObjectV30.Device.Address.CAbbrCollection, _
                                            ByVal intStartIndex As Integer) As Integer

        Return DataConvertV72.UnityToUnity.V31toV30.Address.CAbbr.MoveCollection(DataConvertV72.UnityToUnity.V53toV31.Address.CAbbr.CreateCollection(sourceList), _
                                                               destList, intStartIndex)
    End Function

    Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.Address.CAbbr, ByRef dest As DataObjectV30.Device.Address.CAbbr) As DataObjectV30.Device.Address.CAbbr
        Return DataConvertV72.UnityToUnity.V31toV30.Address.CAbbr.ConvertItem(DataConvertV72.UnityToUnity.V53toV31.Address.CAbbr.ConvertItem(source, Nothing), _
                                        dest)
    End Function

    ''' <summary>
    ''' Builds a fresh collection in source order. An empty source gives an empty collection, and a
    ''' Nothing source makes For Each throw.
    ''' </summary>
    Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection) As DataObjectV30.Device.Address.CAbbrCollection
        Dim destList As New DataObjectV30.Device.Address.CAbbrCollection
        For Each value As DataObjectV53.Device.Address.CAbbr In sourceList
            destList.Add(Convert(value))
        Next

        Return destList
    End Function
    Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CAbbr) As DataObjectV30.Device.Address.CAbbr
        Dim dest As New DataObjectV30.Device.Address.CAbbr
        ' Defaults are set before the reflective copy, so any V30 property the copy does not fill
        ' keeps its default value.
        dest.SetDefault(True)
        Dim destObject As Object = dest
        CTransferByReflection.Transfer(source, destObject)
        ' Runs after the reflective copy, so the mapped edit flag replaces whatever value the copy
        ' left in EditFlag.
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        Return dest
    End Function
End Class
End Namespace
