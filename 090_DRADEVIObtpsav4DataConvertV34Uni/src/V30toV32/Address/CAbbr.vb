' Makes the V3.0 to V3.2 address abbreviation conversions available in this namespace. Each method
' passes its arguments unchanged to the same-named method under
' v3.DataConvertV32.UnityToUnity.V30toV32.Address.CAbbr and returns that call's result. The
' v20_Address alias names the V3.0 data objects and v23_Address the V3.2 ones. No state is held,
' so the calls need no particular order.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address
Imports v20_Address = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports v23_Address = DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address

Namespace V30toV32.Address

    ''' <summary>In v23 is cosmetics class</summary>
    Public Class CAbbr

        Public Overloads Shared Function CreateCollection(ByVal sourceList As v20_Address.CAbbrCollection) As v23_Address.CAbbrCollection
            Dim destList As v23_Address.CAbbrCollection = v3.DataConvertV32.UnityToUnity.V30toV32.Address.CAbbr.CreateCollection(sourceList)

            Return destList
        End Function

        ''' <summary>
        ''' destList is ByRef and is forwarded as ByRef, so if the inner call replaces the
        ''' collection, the caller's variable follows. The returned count comes straight from that
        ''' call.
        ''' </summary>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As v20_Address.CAbbrCollection _
                                                        , ByRef destList As v23_Address.CAbbrCollection _
                                                        , ByVal intStartIndex As Integer) As Integer

            Dim result As Integer = v3.DataConvertV32.UnityToUnity.V30toV32.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
            Return result
        End Function

        Public Shared Function ConvertItem(ByVal source As v20_Address.CAbbr, ByRef dest As v23_Address.CAbbr) As v23_Address.CAbbr
            Dim result As v23_Address.CAbbr = v3.DataConvertV32.UnityToUnity.V30toV32.Address.CAbbr.ConvertItem(source, dest)
            Return result
        End Function

    End Class
End Namespace
