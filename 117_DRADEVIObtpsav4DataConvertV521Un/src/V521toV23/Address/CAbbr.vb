' Converts abbreviation entries and their collections from the 5.2.1 model down to 2.3 in two
' steps. The first step uses this library's 5.2.1 to 3.0 converter. The second uses the 3.0 to 2.3
' converter of the v3 DataConvertV30 library, not the V30toV23 converters of this library that the
' 2.0 classes use.
Option Strict On
Imports D30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports DV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address
Imports DV20 = DRADEVIO.bt.psa.v2.DataObject.Device.Address
Imports PV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address
Imports PV20 = DRADEVIO.bt.psa.v2.DataObject.Device.Address

Namespace V521toV23.Address

    Public Class CAbbr

        ''' <summary>
        ''' Convert CAbbrList from v5.2.1 to v2.3
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As bt.psa.v4.DataObjectV521.Device.Address.CAbbrCollection) As DV23.CAbbrCollection
            Dim list30 As bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection = v4.DataConvertV521.UnityToUnity.V521toV30.Address.CAbbr.CreateCollection(sourceList)
            Dim list23 As DV23.CAbbrCollection = v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(list30)
            Return list23
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV521.Device.Address.CAbbrCollection, _
                                              ByRef destList As DV23.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ' The whole source list is converted to 3.0 first. The 3.0 to 2.3 MoveCollection then
            ' receives destList by reference together with intStartIndex, and its integer is
            ' returned unchanged.
            Dim iIndex As Integer = v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.MoveCollection(v4.DataConvertV521.UnityToUnity.V521toV30.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)
            Return iIndex
        End Function


        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV521.Device.Address.CAbbr, _
                                            ByRef dest As DV23.CAbbr) As DV23.CAbbr
            Dim source30 As D30.CAbbr = v4.DataConvertV521.UnityToUnity.V521toV30.Address.CAbbr.ConvertItem(source, Nothing)
            ' Only this second step receives the caller's dest; the first step was given Nothing.
            Dim item23 As DV23.CAbbr = v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(source30, dest)
            Return item23
        End Function

    End Class
End Namespace
