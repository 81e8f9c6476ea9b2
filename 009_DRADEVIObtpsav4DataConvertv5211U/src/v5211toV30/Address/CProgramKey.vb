Namespace v5211toV30.Address

    ''' <summary>
    ''' The "CProgramKey" class as data conversion.
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CProgramKey

        ''' <summary>
        ''' The method is used to convert definition list.
        ''' </summary>
        ''' <param name="sourceList">It is specified list of "CProgramKey" objet as conversion source.</param>
        ''' <returns>The list of "CProgramKey" objet as conversion result.</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As v4.DataObjectV5211.Device.Address.CProgramKeyCollection) As v3.DataObjectV30.Device.Address.CProgramKeyCollection
            ' The list has no direct conversion to the V30 model. It passes through the V31 model
            ' first, so any change to the v5211toV31 or V31toV30 converter also changes this
            ' result.
            Dim v31List As New v3.DataObjectV31.Device.Address.CProgramKeyCollection
            v31List = v4.DataConvertv5211.UnityToUnity.v5211toV31.Address.CProgramKey.Convert(sourceList)
            Return v4.DataConvertv5211.UnityToUnity.V31toV30.Address.CProgramKey.Convert(v31List)
        End Function

        ''' <summary>
        ''' The method is used to convert definition item.
        ''' </summary>
        ''' <param name="source">It is specified the "CProgramKey" objet as conversion source.</param>
        ''' <returns>The "CProgramKey" objet as conversion result.</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As v4.DataObjectV5211.Device.Address.CProgramKey) As v3.DataObjectV30.Device.Address.CProgramKey
            ' A single item takes the same two steps as the list, first to V31 and then to V30, so
            ' both overloads stay consistent.
            Dim v31Item As v3.DataObjectV31.Device.Address.CProgramKey = v4.DataConvertv5211.UnityToUnity.v5211toV31.Address.CProgramKey.Convert(source)
            Return v4.DataConvertv5211.UnityToUnity.V31toV30.Address.CProgramKey.Convert(v31Item)
        End Function

    End Class

End Namespace
