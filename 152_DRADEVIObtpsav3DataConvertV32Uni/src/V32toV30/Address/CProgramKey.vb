' Converts program key entries, singly or as a collection, from V32 to V30 through the V31 model.
' Both overloads only chain the V32-to-V31 converter into the V31-to-V30 converter, so any change
' to program key mapping belongs in those converters rather than here.
Namespace V32toV30.Address
    ''' <summary>キーマクロ 変換部品</summary>
    ''' <remarks></remarks>
    Public Class CProgramKey

        ''' <summary>
        ''' キーマクロ の要素を変換
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns>変換先</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV32.Device.Address.CProgramKeyCollection) As DataObjectV30.Device.Address.CProgramKeyCollection
            Dim result As DataObjectV30.Device.Address.CProgramKeyCollection
            Dim wkV31 As DataObjectV31.Device.Address.CProgramKeyCollection

            wkV31 = New DataObjectV31.Device.Address.CProgramKeyCollection
            wkV31 = DataConvertV32.UnityToUnity.V32toV31.Address.CProgramKey.Convert(sourceList)
            ' The second hop converts whatever collection the V32-to-V31 converter returned, not
            ' the one allocated two lines above.
            result = DataConvertV32.UnityToUnity.V31toV30.Address.CProgramKey.Convert(wkV31)
            Return result
        End Function
        ''' <summary>
        ''' キーマクロ の要素を変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換先</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV32.Device.Address.CProgramKey) As DataObjectV30.Device.Address.CProgramKey
            Dim wkV31 As DataObjectV31.Device.Address.CProgramKey

            wkV31 = DataConvertV32.UnityToUnity.V32toV31.Address.CProgramKey.Convert(source)
            Return DataConvertV32.UnityToUnity.V31toV30.Address.CProgramKey.Convert(wkV31)
        End Function

    End Class
End Namespace
