' Converts V31 program key data to V30. Both Convert overloads, for a collection and for a single
' key, pass their argument straight to the V31 library's V31toV30 CProgramKey and return its
' result unchanged.
Namespace V31toV30.Address
#Region "Class CProgramKey"
    Public Class CProgramKey
#Region "Function"
        ''' <summary>
        ''' 変換処理を行います
        ''' </summary>
        ''' <param name="sourceList">変換元情報</param>
        ''' <returns>変換後情報</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKeyCollection

            ' Nothing is converted locally, so behaviour on empty or Nothing input is whatever the
            ' library does.
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Address.CProgramKey.Convert(sourceList)

        End Function

        ''' <summary>
        ''' 変換処理を行います
        ''' </summary>
        ''' <param name="source">変換元情報</param>
        ''' <returns>変換後情報</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKey

            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Address.CProgramKey.Convert(source)

        End Function
#End Region
    End Class
#End Region
End Namespace
