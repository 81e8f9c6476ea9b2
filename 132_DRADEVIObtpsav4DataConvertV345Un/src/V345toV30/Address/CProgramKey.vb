Imports DRADEVIO.bt.psa.v4

Namespace V345toV30.Address
''' <summary>
''' Program keys reach V30 only through V31, so V31 rules always shape the result.
''' </summary>
Public Class CProgramKey
    ''' <summary>
    ''' Convert from v4.DataObjectV345.Device.Address.CProgramKeyCollection to v3.DataObjectV30.Device.Address.CProgramKeyCollection(global function)
    ''' </summary>
    ''' <param name="sourceList">object is converted</param>
    ''' <returns>Object result</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal sourceList As v4.DataObjectV345.Device.Address.CProgramKeyCollection) As v3.DataObjectV30.Device.Address.CProgramKeyCollection
        Dim destList As New v3.DataObjectV31.Device.Address.CProgramKeyCollection()
        ' The collection built above is replaced by the V31 result, which is then converted to
        ' V30.
        destList = v4.DataConvertV345.UnityToUnity.V345toV31.Address.CProgramKey.Convert(sourceList)
        Return v4.DataConvertV345.UnityToUnity.V31toV30.Address.CProgramKey.Convert(destList)
    End Function

    ''' <summary>
    ''' Convert from v4.DataObjectV345.Device.Address.CProgramKey to v3.DataObjectV30.Device.Address.CProgramKey(global function)
    ''' </summary>
    ''' <param name="source">object is converted</param>
    ''' <returns>Object result</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal source As v4.DataObjectV345.Device.Address.CProgramKey) As v3.DataObjectV30.Device.Address.CProgramKey
        Dim destList As v3.DataObjectV31.Device.Address.CProgramKey
        ' The single item takes the same two-step V31 route as the list overload.
        destList = v4.DataConvertV345.UnityToUnity.V345toV31.Address.CProgramKey.Convert(source)
        Return v4.DataConvertV345.UnityToUnity.V31toV30.Address.CProgramKey.Convert(destList)
    End Function
End Class
End Namespace
