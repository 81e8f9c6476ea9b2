Imports System.Text

Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataObjectV31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports DRADEVIO.bt.psa.v4.DataObjectV62

Namespace V62toV30.Address
''' <summary>
''' Convert V62 to V30 
''' </summary>
Public Class CProgramKey

#Region "Public Methods"

    ''' <summary>
    ''' Convert CProgramKey Collection from V62 (DataObjectV62 Unity) to V30 (DataObjectV30 Unity)
    ''' </summary>
    ''' <param name="sourceList">CProgramKey Collection (DataObjectV62 Unity) source</param>
    ''' <returns>CProgramKey Collection (DataObjectV30 Unity) destination copied</returns>
    Public Shared Function Convert(ByVal sourceList As DataObjectV62.Device.Address.CProgramKeyCollection) As DataObjectV30.Device.Address.CProgramKeyCollection
        Dim destTemp As DataObjectV31.Device.Address.CProgramKeyCollection = New DataObjectV31.Device.Address.CProgramKeyCollection()
        ' The V62 to V31 converter supplies the collection. V31 to V30 is applied second.
        destTemp = DataConvertV62.UnityToUnity.V62toV31.Address.CProgramKey.Convert(sourceList)
        Return DataConvertV62.UnityToUnity.V31toV30.Address.CProgramKey.Convert(destTemp)
    End Function

    ''' <summary>
    ''' Convert CProgramKey from V62 (DataObjectV62 Unity) to V30 (DataObjectV30 Unity)
    ''' </summary>
    ''' <param name="source">CProgramKey (DataObjectV62 Unity) source</param>
    ''' <returns>CProgramKey (DataObjectV30 Unity) destination copied</returns>
    Public Shared Function Convert(ByVal source As DataObjectV62.Device.Address.CProgramKey) As DataObjectV30.Device.Address.CProgramKey
        ' This is a single-item conversion through the same V31 intermediate as the collection
        ' overload.
        Dim destTemp As DataObjectV31.Device.Address.CProgramKey = DataConvertV62.UnityToUnity.V62toV31.Address.CProgramKey.Convert(source)
        Return DataConvertV62.UnityToUnity.V31toV30.Address.CProgramKey.Convert(destTemp)
    End Function

#End Region


End Class
End Namespace
