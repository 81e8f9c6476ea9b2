' Converts program keys, one at a time or as a collection, from V34 to V30 through V31. Each
' overload maps nothing itself. It calls the V34-to-V31 converter and passes that result to the
' V31-to-V30 converter, so the copying rules live entirely in those two stages.
Imports System

Namespace V34toV30.Address
''' ======================================================================
''' <summary>
''' ProgramKey's Class
''' To copy data from Source to Destination
''' with same Data member
''' </summary>
''' ======================================================================
Public Class CProgramKey

#Region "Convert"
    ''' =======================================================================
    ''' <summary>
    ''' Convert Program Keys into New One - CProgramKey
    ''' </summary>
    ''' <param name="sourceList">DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CProgramKey collection</param>
    ''' <returns>DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKey collection</returns>
    ''' ===================================================================
    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKeyCollection
        Dim v31 As New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKeyCollection
        ' The V31 collection comes from the V34-to-V31 converter and serves only as input to the
        ' next stage.
        v31 = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV31.Address.CProgramKey.Convert(sourceList)
        ' The V30 collection returned is built by the V31-to-V30 converter from that intermediate.
        Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V31toV30.Address.CProgramKey.Convert(v31)
    End Function

    ''' =======================================================================
    ''' <summary>
    ''' Convert Program Key into New One - CProgramKey
    ''' </summary>
    ''' <param name="source">DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CProgramKey</param>
    ''' <returns>DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKey</returns>
    ''' ===================================================================
    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKey
        Dim v31 As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKey
        ' A single key is converted to V31 first, so any member missing from V31 is lost before
        ' the V30 step.
        v31 = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV31.Address.CProgramKey.Convert(source)
        ' The V30 key returned comes from the V31-to-V30 converter, with nothing added here.
        Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V31toV30.Address.CProgramKey.Convert(v31)
    End Function
#End Region

End Class
End Namespace
