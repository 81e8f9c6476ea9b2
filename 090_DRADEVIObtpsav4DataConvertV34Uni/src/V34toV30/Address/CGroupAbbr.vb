' Converts group abbreviations and their collections from V34 to V30 by way of V31. Both overloads
' map nothing themselves. Each converts the source to V31 first and passes that result to the
' V31-to-V30 converter of the same name, so the output depends entirely on those two stages.
Imports System

Namespace V34toV30.Address
''' ======================================================================
''' <summary>
''' Group Abbreviation Data Convert (V34 -> V30)
''' </summary>
''' ======================================================================
Public Class CGroupAbbr

#Region "Public functions"
    ''' =======================================================================
    ''' <summary>
    ''' Create destination collection
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns>DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbrCollection</returns>
    ''' ===================================================================
    Public Shared Function Convert( _
       ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CGroupAbbrCollection) _
       As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbrCollection

        Dim _ResultList As New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbrCollection

        ' The collection returned by the V34-to-V31 converter becomes the intermediate handed to
        ' the V31-to-V30 stage.
        _ResultList = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV31.Address.CGroupAbbr.Convert(sourceList)
        ' The V30 collection returned is whatever the V31-to-V30 converter builds from the
        ' intermediate.
        Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(_ResultList)

    End Function


    ''' =======================================================================
    ''' <summary>
    ''' Transfer CGroupAbbr from source to destination
    ''' </summary>
    ''' <param name="source">Transfer from this one</param>
    ''' <returns>DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbr</returns>
    ''' =======================================================================
    Public Shared Function Convert( _
       ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CGroupAbbr) _
       As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbr

        Dim _Temp As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbr
        ' A single group entry takes the same path as the collection: converted to V31 first, then
        ' to V30.
        _Temp = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV31.Address.CGroupAbbr.Convert(source)
        ' Fields dropped in the V34-to-V31 stage cannot reappear in the V30 entry returned.
        Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(_Temp)

    End Function
#End Region

End Class
End Namespace
