' Converts V2.0 abbreviated-address data to V3.0 by chaining two existing converters. Data first
' goes through the V20toV23 converter, and its V2.3 result then goes through the V23toV30
' converter. No field is mapped here, so any change in the result comes from those two steps.
Namespace V20toV30.Address


    Public Class CAbbr
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.Address.CAbbrCollection) As v3.DataObjectV30.Device.Address.CAbbrCollection
            Dim oV23list As v2.DataObjectV23.Device.Address.CAbbrCollection = _
             v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)
            Return v4.DataConvertV611.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(oV23list)
        End Function

        ''' <summary>
        ''' The V2.3 intermediate list is built first. Then destList (ByRef) and intStartIndex are
        ''' forwarded, and the integer returned by the V23toV30 step is passed back unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.Address.CAbbrCollection, _
                                              ByRef destList As v3.DataObjectV30.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            Dim oV23list As v2.DataObjectV23.Device.Address.CAbbrCollection = _
            v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)
            Return v4.DataConvertV611.UnityToUnity.V23toV30.Address.CAbbr.MoveCollection(oV23list, destList, intStartIndex)
        End Function


        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.Address.CAbbr, _
                                           ByRef dest As v3.DataObjectV30.Device.Address.CAbbr) As v3.DataObjectV30.Device.Address.CAbbr

            Dim objV20Source As v2.DataObject.Device.Address.CAbbr = source

            ' The intermediate destination starts as Nothing. The V20toV23 step's return value is
            ' what feeds the second step, and dest is filled and returned by V23toV30.
            Dim objV23Destination As v2.DataObjectV23.Device.Address.CAbbr = Nothing
            Dim objV23Source As v2.DataObjectV23.Device.Address.CAbbr = _
             v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(objV20Source, objV23Destination)
            Return v4.DataConvertV611.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(objV23Source, dest)
        End Function

    End Class
End Namespace
