' Exposes the v3.1 to v3.0 program-key conversion under this library's V31toV30.Address namespace.
' The collection overload and the single-entry overload of Convert each forward their argument to
' the same-named method of the v3.1 conversion library and return its result unchanged, with no
' logic or state of their own.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address

Namespace V31toV30.Address
    Public Class CProgramKey

#Region "v3.1 → v3.0"

        ''' <summary>
        ''' CProgramKeyCollection(V31)データをCProgramKeyCollection(V30)に変換します
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKeyCollection) As CProgramKeyCollection
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Address.CProgramKey.Convert(sourceList)
        End Function

        ''' <summary>
        ''' CProgramKey(V31)データをCProgramKey(V30)に変換します
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKey
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Address.CProgramKey.Convert(source)
        End Function

#End Region

    End Class

End Namespace
