' Converts program key data from V521 to V30 by way of V31. The input goes through the V521-to-V31
' converter, and its output then goes through the V31-to-V30 converter. The collection overload
' and the single-entry overload use the same order and share no state.
Namespace V521toV30.Address
    ''' <summary>
    ''' プログラムキーデータ、コレクションの変換クラス
    ''' </summary>
    Public Class CProgramKey
        ''' <summary>
        ''' プログラムキーデータコレクションのV521からV30への変換
        ''' </summary>
        ''' <param name="sourceList">変換元(V521)</param>
        ''' <returns>変換先(V30)</returns>
        Public Shared Function Convert(ByVal sourceList As v4.DataObjectV521.Device.Address.CProgramKeyCollection) As v3.DataObjectV30.Device.Address.CProgramKeyCollection
            Dim V31Data As New v3.DataObjectV31.Device.Address.CProgramKeyCollection()
            ' The V31 conversion comes first, since the V31-to-V30 converter accepts only V31
            ' types; the result of this call is what goes on to the second hop.
            V31Data = DataConvertV521.UnityToUnity.V521toV31.Address.CProgramKey.Convert(sourceList)
            Dim V30Data As v3.DataObjectV30.Device.Address.CProgramKeyCollection
            V30Data = DataConvertV521.UnityToUnity.V31toV30.Address.CProgramKey.Convert(V31Data)
            Return V30Data
        End Function

        ''' <summary>
        ''' プログラムキーデータのV521からV30への変換
        ''' </summary>
        ''' <param name="source">変換元(V521)</param>
        ''' <returns>変換先(V30)</returns>
        Public Shared Function Convert(ByVal source As v4.DataObjectV521.Device.Address.CProgramKey) As v3.DataObjectV30.Device.Address.CProgramKey
            Dim V31Data As v3.DataObjectV31.Device.Address.CProgramKey = _
                DataConvertV521.UnityToUnity.V521toV31.Address.CProgramKey.Convert(source)
            ' Single-entry version of the same two-hop path, with the V31 object as the link
            ' between the two converters.
            Dim V30Data As v3.DataObjectV30.Device.Address.CProgramKey = _
            DataConvertV521.UnityToUnity.V31toV30.Address.CProgramKey.Convert(V31Data)
            Return V30Data
        End Function

    End Class
End Namespace
