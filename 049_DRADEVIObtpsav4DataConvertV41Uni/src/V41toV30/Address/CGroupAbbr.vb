' Converts group abbreviation entries from 4.1 to 3.0, either a whole collection or a single
' entry, by passing the 4.1-to-3.1 result straight to the 3.1-to-3.0 converter; no state is kept.
Imports System.Text
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports CAddress41 = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address
Imports CAddress30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports CConv41to31 = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV31
Imports CConv31to30 = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V31toV30

Namespace V41toV30.Address
    ''' <summary>
    ''' グループ短縮転送
    ''' </summary>
    Public Class CGroupAbbr

        ''' <summary>
        ''' The collection is converted as a whole at each stage, not item by item here.
        ''' </summary>
        Public Overloads Shared Function Convert(ByVal sourceList As CAddress41.CGroupAbbrCollection) As CAddress30.CGroupAbbrCollection
            Return CConv31to30.Address.CGroupAbbr.Convert(CConv41to31.Address.CGroupAbbr.Convert(sourceList))
        End Function

        Public Overloads Shared Function Convert(ByVal source As CAddress41.CGroupAbbr) As CAddress30.CGroupAbbr
            Return CConv31to30.Address.CGroupAbbr.Convert(CConv41to31.Address.CGroupAbbr.Convert(source))
        End Function
    End Class
End Namespace
