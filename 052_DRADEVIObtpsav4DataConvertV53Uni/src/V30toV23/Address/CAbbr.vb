' Exposes the V3.0-to-V2.3 CAbbr conversions under this project's V30toV23 namespace. Each call is
' forwarded unchanged to the converter in the v3 DataConvertV30 library, and its result is
' returned as given; no field mapping happens here.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports convV30toV23 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23

Namespace V30toV23.Address

  Public Class CAbbr

    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV30.Device.Address.CAbbrCollection) _
                                            As DataObjectV23.Device.Address.CAbbrCollection

      'V3.0 is converted to V2.3. 
      Dim dest2 As DataObjectV23.Device.Address.CAbbrCollection = convV30toV23.Address.CAbbr.CreateCollection(sourceList)

      Return dest2

    End Function


    ''' <summary>
    ''' The move is forwarded directly with the caller's destList and intStartIndex, so this wrapper
    ''' builds no whole-list intermediate.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV30.Device.Address.CAbbrCollection, _
                                          ByRef destList As DataObjectV23.Device.Address.CAbbrCollection, _
                                          ByVal intStartIndex As Integer) As Integer

      'V3.0 is converted to V2.3. 
      Dim intResult As Integer = convV30toV23.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)

      Return intResult

    End Function


    ''' <summary>
    ''' dest is forwarded as given, so when it is Nothing, creating the V2.3 object is left to the
    ''' library converter.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV30.Device.Address.CAbbr, _
                                       ByRef dest As DataObjectV23.Device.Address.CAbbr) _
                                       As DataObjectV23.Device.Address.CAbbr

      'V3.0 is converted to V2.3. 
      Dim dest2 As DataObjectV23.Device.Address.CAbbr = convV30toV23.Address.CAbbr.ConvertItem(source, dest)

      Return dest2

    End Function

  End Class

End Namespace
