' Converts V3.0 address abbreviation data down to V2.0. This library's V30toV23 converter first
' makes a V2.3 object, and the DataConvertV23 library's V23toV20 converter then produces the V2.0
' result. Each method returns that last stage's result directly and keeps no state.
Imports System
Imports V20 = DRADEVIO.bt.psa.v2.DataObject.Device

Namespace V30toV20.Address
	Public Class CAbbr
#Region "Public function"
#Region "Move Address V3.0 to V2.0"
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection) As V20.Address.CAbbrCollection
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(DataConvertV345.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList))

        End Function
        ''' <summary>
        ''' The full V3.0 list is converted to V2.3 first. destList and intStartIndex go unchanged
        ''' to the V2.0 mover.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection, _
                                              ByRef destList As V20.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(DataConvertV345.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)
        End Function
#End Region
#Region "Convert Item"
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr, _
                                ByRef dest As V20.Address.CAbbr) As V20.Address.CAbbr
            ' Nothing is passed as the V2.3 destination, so that intermediate is always new. The
            ' caller's dest goes only to the V2.0 stage.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem( _
                DataConvertV345.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(source, Nothing), dest)

        End Function
#End Region
#End Region
	End Class
End Namespace
