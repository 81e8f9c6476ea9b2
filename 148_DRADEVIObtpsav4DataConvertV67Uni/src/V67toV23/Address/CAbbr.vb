' Converts V67 abbreviation address data to the V23 model in two steps. Data first goes through
' V67toV30 into the V30 model, and V30toV23 then produces the V23 result. No V67 field is mapped
' directly to V23 here.
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Common
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity
Imports DRADEVIO.bt.psa.v2

Namespace V67toV23.Address
    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV67.Device.Address.CAbbrCollection) As DataObjectV23.Device.Address.CAbbrCollection
            Dim vc As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
            vc = V67toV30.Address.CAbbr.CreateCollection(sourceList)
            Return V30toV23.Address.CAbbr.CreateCollection(vc)
        End Function

        ''' <summary>
        ''' The whole source is first turned into a new V30 collection. The in-place move into
        ''' destList and the returned count are then handled entirely by V30toV23.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV67.Device.Address.CAbbrCollection, ByRef destList As DataObjectV23.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim vc As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
            vc = V67toV30.Address.CAbbr.CreateCollection(sourceList)
            Return V30toV23.Address.CAbbr.MoveCollection(vc, destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As DataObjectV67.Device.Address.CAbbr, ByRef dest As DataObjectV23.Device.Address.CAbbr) As DataObjectV23.Device.Address.CAbbr
            Dim vd As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
            ' The V30 step always starts from a new object. Only the final V23 step receives the
            ' caller's dest.
            vd = V67toV30.Address.CAbbr.ConvertItem(source, Nothing)
            Return V30toV23.Address.CAbbr.ConvertItem(vd, dest)
        End Function

    End Class

End Namespace
