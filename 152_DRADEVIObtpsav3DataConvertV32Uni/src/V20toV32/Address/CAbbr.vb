' Upgrades address abbreviation data from v2.0 to v3.2 by chaining three step converters (v2.0 to
' v2.3, v2.3 to v3.0, v3.0 to v3.2), with each call's result feeding the next. No mapping rules
' live here, so a field mapping change belongs in the stage that owns it.
Imports V20toV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23
Imports v2Device = DRADEVIO.bt.psa.v2.DataObject.Device
Imports v3_0 = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports v3_2 = DRADEVIO.bt.psa.v3.DataObjectV32.Device

Namespace V20toV32.Address
    ''' <summary>
    ''' List converter for AbbrCollection class.
    ''' </summary>
    Public Class CAbbr
        ''' <summary>
        ''' Create new v3.2 AbbrCollection object from v2.0 data.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v2Device.Address.CAbbrCollection) As v3_2.Address.CAbbrCollection
            ' Calls run inside out, building the v2.3 collection first, then the v3.0 one, then
            ' the v3.2 one.
            Dim objConvertList As v3_2.Address.CAbbrCollection = _
                 V30toV32.Address.CAbbr.CreateCollection( _
                     V23toV30.Address.CAbbr.CreateCollection( _
                     V20toV23.Address.CAbbr.CreateCollection(sourceList)))
            Return objConvertList
        End Function
        ''' <summary>
        ''' Move v2.0 data into v3.2 AbbrCollection object.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v2Device.Address.CAbbrCollection, _
                                              ByRef destList As v3_2.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ' Only the first two stages run here, and the finished v3.0 collection goes to the
            ' last stage's move. That move writes into the caller's destList from intStartIndex
            ' and supplies the returned Integer.
            Dim objDestList As v3_0.Address.CAbbrCollection = _
                V23toV30.Address.CAbbr.CreateCollection( _
                    V20toV23.Address.CAbbr.CreateCollection(sourceList))
            Return V30toV32.Address.CAbbr.MoveCollection(objDestList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' v2.0 item class convert into v3.2 item class.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v2Device.Address.CAbbr, _
                                            ByRef dest As v3_2.Address.CAbbr) As v3_2.Address.CAbbr
            ' The two intermediate stages get Nothing as their destination, and only the final
            ' stage receives the caller's dest.
            Return V30toV32.Address.CAbbr.ConvertItem( _
                V23toV30.Address.CAbbr.ConvertItem( _
                    V20toV23.Address.CAbbr.ConvertItem(source, Nothing), Nothing), dest)
        End Function

    End Class
End Namespace
