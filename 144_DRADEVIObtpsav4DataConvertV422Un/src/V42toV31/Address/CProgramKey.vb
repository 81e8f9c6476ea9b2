' Converts V4.2 program-key data to V3.1, as a whole collection or a single key. Each call
' forwards to the same-named overload of the V42toV31 Address CProgramKey converter under
' UnityToUnity.
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v3.DataObjectV31
Imports DRADEVIO.bt.psa.v4.DataConvertV42

Namespace V42toV31.Address


    Public Class CProgramKey

#Region "プログラムキー"

        ''' <summary>
        ''' Collection overload; the converter's result is passed back unmodified.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV42.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKeyCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV31.Address.CProgramKey.Convert(sourceList)
        End Function

        ''' <summary>
        ''' [コンバート]プログラムキー(単体)
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換後</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV42.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKey
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV31.Address.CProgramKey.Convert(source)
        End Function

#End Region

    End Class

End Namespace
