' Converts v3.1 program keys to v3.0, one at a time or as a whole collection. Both overloads pass
' their argument unchanged to the matching v3.1 converter.
Namespace V31toV30.Address

    Public Class CProgramKey

#Region "Convert"

        ''' <summary>コレクション</summary>
        Public Shared Function Convert(ByVal sourceList As v3.DataObjectV31.Device.Address.CProgramKeyCollection) As v3.DataObjectV30.Device.Address.CProgramKeyCollection
            ' No conversion happens here; the result is whatever the v3.1 converter returns.
            Return v3.DataConvertV31.UnityToUnity.V31toV30.Address.CProgramKey.Convert(sourceList)
        End Function

        ''' <summary>プログラムキー１件</summary>
        Public Shared Function Convert(ByVal source As v3.DataObjectV31.Device.Address.CProgramKey) As v3.DataObjectV30.Device.Address.CProgramKey
            Return v3.DataConvertV31.UnityToUnity.V31toV30.Address.CProgramKey.Convert(source)
        End Function

#End Region

    End Class

End Namespace
