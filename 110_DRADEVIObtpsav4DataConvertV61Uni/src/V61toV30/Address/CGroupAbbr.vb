' Converts V61 group abbreviations to V30, one at a time or as a collection, by going through V31.
' The DataConvertV61 library's V61 to V31 converter runs first, then this project's V31 to V30
' converter. Argument type decides which Convert overload is used.
Option Explicit On
Option Strict On

Namespace V61toV30.Address
 Public Class CGroupAbbr

#Region "Convert"

  ''' <summary>
  ''' CGroupAbbrCollection conversion
  ''' </summary>
  ''' <param name="sourceList">Source CGroupAbbrCollection</param>
  ''' <returns>Destination CGroupAbbrCollection</returns>
  Public Shared Function Convert( _
        ByVal sourceList As _
            DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address.CGroupAbbrCollection _
  ) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbrCollection

    Dim tmpList As New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbrCollection
    ' The V61 to V31 converter returns a whole V31 collection, which replaces the one created on
    ' the line above.
    tmpList = DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V61toV31.Address.CGroupAbbr.Convert(sourceList)

    Return V31toV30.Address.CGroupAbbr.Convert(tmpList)
  End Function

  ''' <summary>
  ''' CGroupAbbr conversion
  ''' </summary>
  ''' <param name="source">Source CGroupAbbr</param>
  ''' <returns>Destination CGroupAbbr</returns>
  Public Shared Function Convert( _
        ByVal source As _
            DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address.CGroupAbbr _
  ) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbr

    Dim tmp As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbr = Nothing
    ' Single entries take the same two steps in the same order.
    tmp = DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V61toV31.Address.CGroupAbbr.Convert(source)
    Return V31toV30.Address.CGroupAbbr.Convert(tmp)
  End Function
#End Region

End Class
End Namespace
