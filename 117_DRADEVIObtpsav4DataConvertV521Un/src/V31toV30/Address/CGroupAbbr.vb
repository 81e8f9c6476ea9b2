' Converts V31 group abbreviated address data to V30. Both Convert overloads, one for a whole
' collection and one for a single entry, pass their argument straight to the V31 library's
' V31toV30 CGroupAbbr and return its result unchanged.
Namespace V31toV30.Address
#Region "Class CGroupAbbr"
    Public Class CGroupAbbr

#Region "Function"
        ''' <summary>
        ''' 変換処理を行います
        ''' </summary>
        ''' <param name="sourceList">変換元情報</param>
        ''' <returns>変換後情報</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbrCollection
            ' No conversion is done here; the collection overload relies entirely on the library's
            ' behaviour for empty or Nothing input.
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(sourceList)
        End Function

        ''' <summary>
        ''' 変換処理を行います
        ''' </summary>
        ''' <param name="source">変換元情報</param>
        ''' <returns>変換済み情報</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbr
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(source)
        End Function
#End Region

    End Class
#End Region
End Namespace
