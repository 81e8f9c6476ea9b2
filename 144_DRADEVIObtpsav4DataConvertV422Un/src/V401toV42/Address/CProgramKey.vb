' Converts V4.0.1 program-key settings to V4.2 by passing each call on to the same-named class
' under DataConvertV42.UnityToUnity.V401toV42.Address. One overload takes the whole collection and
' the other a single entry. The class keeps no state.
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataObjectV42


Namespace V401toV42.Address


    ''' <summary>		プログラムキー の データコンバート
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CProgramKey

        ''' <summary>V4.0.1からV4.2のコンバート(プログラムキー設定データコレクション)
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns>変換後データ(プログラムキー設定データコレクション)</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV401.Device.Address.CProgramKeyCollection) As DataObjectV42.Device.Address.CProgramKeyCollection
            ' The delegate produces the whole V4.2 collection, and it is returned without change.
            Return DataConvertV42.UnityToUnity.V401toV42.Address.CProgramKey.Convert(sourceList)

        End Function

        ''' <summary>V4.0.1からV4.2のコンバート(プログラムキー設定データ)
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換後データ(プログラムキー設定データ)</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV401.Device.Address.CProgramKey) As DataObjectV42.Device.Address.CProgramKey
            ' One program-key entry is converted, and the delegate's new V4.2 object is returned.
            Return DataConvertV42.UnityToUnity.V401toV42.Address.CProgramKey.Convert(source)
        End Function

    End Class
End Namespace
