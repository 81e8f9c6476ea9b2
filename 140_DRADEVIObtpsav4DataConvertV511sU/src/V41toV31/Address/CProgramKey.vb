' Converts CProgramKey entries from V4.1 to V3.1, as a collection or singly. Both Convert
' overloads pass the source unchanged to the matching overload in
' UnityToUnity.V41toV31.Address.CProgramKey and return its result.
Imports System

Namespace V41toV31.Address
    Public Class CProgramKey
        ''' <summary>
        ''' プログラムコレクションの変換
        ''' </summary>
        ''' <param name="sourceList">変換元プログラムコレクション</param>
        ''' <returns>変換後プログラムコレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV41.Device.Address.CProgramKeyCollection) As bt.psa.v3.DataObjectV31.Device.Address.CProgramKeyCollection
            ' A CProgramKeyCollection argument binds to this overload; a single CProgramKey binds
            ' to the next one.
            Return bt.psa.v4.DataConvertV41.UnityToUnity.V41toV31.Address.CProgramKey.Convert(sourceList)
        End Function
        ''' <summary>
        ''' プログラムの変換
        ''' </summary>
        ''' <param name="source">変換元プログラム</param>
        ''' <returns>変換後プログラム</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV41.Device.Address.CProgramKey) As bt.psa.v3.DataObjectV31.Device.Address.CProgramKey
            Return bt.psa.v4.DataConvertV41.UnityToUnity.V41toV31.Address.CProgramKey.Convert(source)
        End Function

    End Class
End Namespace
