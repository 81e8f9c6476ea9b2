' Converts v2.0 abbreviation address entries to v3.0 in two steps. Each method first converts to
' the v2.3 form with the V20toV23 converter, then hands that result to the V23toV30 converter and
' returns what that step gives. No data is changed here; the output, and any assignment to the
' ByRef destination, come from the second step.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Address
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address

Namespace V20toV30.Address
    Public Class CAbbr

        Public Shared Function CreateCollection( _
                ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection _
                ) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
            Dim objV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)
            Return V23toV30.Address.CAbbr.CreateCollection(objV23)
        End Function

        ''' <summary>
        ''' Moves the converted entries into destList starting at intStartIndex; the returned
        ''' integer is whatever the V23toV30 MoveCollection returns.
        ''' </summary>
        Public Shared Function MoveCollection( _
            ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection _
            , ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection _
            , ByVal intStartIndex As Integer _
            ) As Integer


            Dim objV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection
            objV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)
            Return DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V23toV30.Address.CAbbr.MoveCollection(objV23, destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem( _
                  ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr _
                  , ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr _
                  ) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr


            Dim oV2sourceAbbr As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr = source
            Dim oV23sourceAbbr As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr
            ' The v2.3 step gets a fresh Nothing destination, so nothing from dest reaches the
            ' first step; dest is used only by the second step.
            Dim oV23destAbbr As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr = Nothing
            oV23sourceAbbr = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(oV2sourceAbbr, oV23destAbbr)
            Return V23toV30.Address.CAbbr.ConvertItem(oV23sourceAbbr, dest)
           
        End Function

    End Class
End Namespace
