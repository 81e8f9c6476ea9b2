' Converts program key data from V4.1 to V3.4 objects by passing each call unchanged to
' DataConvertV41.UnityToUnity.V41toV34.Address.CProgramKey.Convert and returning its result.
Namespace V41toV34.Address

    ''' <summary>
    ''' プログラムキー情報をConvertするクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CProgramKey

        ''' <summary>
        ''' CProgramKeyCollection変換
        ''' </summary>
        ''' <param name="sourceList">変換対象インスタンス</param>
        ''' <returns>変換されたCProgramKeyCollectionクラス、もしくは、NULL</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV41.Device.Address.CProgramKeyCollection) As DataObjectV34.Device.Address.CProgramKeyCollection

            ' Collection overload; any Nothing result comes from the delegate.
            Return DataConvertV41.UnityToUnity.V41toV34.Address.CProgramKey.Convert(sourceList)
        End Function

        ''' <summary>
        ''' CProgramKey変換
        ''' </summary>
        ''' <param name="source">変換対象インスタンス</param>
        ''' <returns>変換されたCProgramKeyクラス、もしくは、NULL</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV41.Device.Address.CProgramKey) As DataObjectV34.Device.Address.CProgramKey

            ' Single-item overload, chosen at compile time by the argument's static type.
            Return DataConvertV41.UnityToUnity.V41toV34.Address.CProgramKey.Convert(source)
        End Function

    End Class

End Namespace
