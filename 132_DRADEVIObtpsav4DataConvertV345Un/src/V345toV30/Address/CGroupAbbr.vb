Imports DRADEVIO.bt.psa.v4

Namespace V345toV30.Address
''' <summary>
''' Group abbreviations are converted only by going through V31, so both the V345toV31 and V31toV30
''' rules apply.
''' </summary>
Public Class CGroupAbbr
    ''' <summary>
    ''' Convert from v4.DataObjectV345.Device.Address.CGroupAbbrCollection to v3.DataObjectV30.Device.Address.CGroupAbbrCollection(global function)
    ''' </summary>
    ''' <param name="sourceList">object is converted</param>
    ''' <returns>Object result</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal sourceList As v4.DataObjectV345.Device.Address.CGroupAbbrCollection) As v3.DataObjectV30.Device.Address.CGroupAbbrCollection
        Dim destList As New v3.DataObjectV31.Device.Address.CGroupAbbrCollection()
        ' The collection built above is replaced by the V31 result, which is what gets converted
        ' on to V30.
        destList = v4.DataConvertV345.UnityToUnity.V345toV31.Address.CGroupAbbr.Convert(sourceList)
        Return v4.DataConvertV345.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(destList)
    End Function

    ''' <summary>
    ''' Convert from v4.DataObjectV345.Device.Address.CGroupAbbr to v3.DataObjectV30.Device.Address.CGroupAbbr(global function)
    ''' </summary>
    ''' <param name="source">object is converted</param>
    ''' <returns>Object result</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal source As v4.DataObjectV345.Device.Address.CGroupAbbr) As v3.DataObjectV30.Device.Address.CGroupAbbr
        Dim destList As v3.DataObjectV31.Device.Address.CGroupAbbr
        ' The single item follows the same V345 to V31 to V30 chain as the list overload.
        destList = v4.DataConvertV345.UnityToUnity.V345toV31.Address.CGroupAbbr.Convert(source)
        Return v4.DataConvertV345.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(destList)
    End Function
End Class
End Namespace
