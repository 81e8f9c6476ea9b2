' Converts V61 program keys to V30, one at a time or as a collection. It converts to V31 with the
' DataConvertV61 library's converter, then to V30 with this project's V31 to V30 converter.
' Argument type decides which Convert overload is used.
Option Explicit On
Option Strict On

Namespace V61toV30.Address
 Public Class CProgramKey

#Region "Convert"

  ''' <summary>
  ''' CProgramKeyCollection conversion
  ''' </summary>
  ''' <param name="sourceList">Source CProgramKeyCollection</param>
  ''' <returns>Destination CProgramKeyCollection</returns>
  Public Shared Function Convert( _
        ByVal sourceList As _
            DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address.CProgramKeyCollection _
  ) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKeyCollection

    Dim tmpList As New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKeyCollection
    ' The collection returned by the V31 converter takes the place of the new one from the
    ' declaration, and is then converted as a whole.
    tmpList = DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V61toV31.Address.CProgramKey.Convert(sourceList)

    Return V31toV30.Address.CProgramKey.Convert(tmpList)
  End Function

  ''' <summary>
  ''' CProgramKey conversion
  ''' </summary>
  ''' <param name="source">Source CProgramKey</param>
  ''' <returns>Destination CProgramKey</returns>
  Public Shared Function Convert( _
        ByVal source As _
            DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address.CProgramKey _
  ) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKey

    Dim tmp As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKey = Nothing
    ' Each key follows the same V61, V31, V30 order.
    tmp = DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V61toV31.Address.CProgramKey.Convert(source)
    Return V31toV30.Address.CProgramKey.Convert(tmp)

  End Function
#End Region

End Class
End Namespace
