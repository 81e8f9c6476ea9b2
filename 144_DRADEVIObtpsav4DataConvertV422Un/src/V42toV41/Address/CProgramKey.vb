' Converts V42 program keys, as a collection or singly, into V41 objects. Each overload hands its
' argument to the same-named overload of UnityToUnity's V42toV41 CProgramKey class and returns the
' result untouched.
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports Vb = DRADEVIO.bt.psa.v4.DataObjectV41

Namespace V42toV41.Address
Public Class CProgramKey

#Region "プログラムキー"

    Public Shared Function Convert(ByVal sourceList As DataObjectV42.Device.Address.CProgramKeyCollection) As Vb.Device.Address.CProgramKeyCollection
        Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV41.Address.CProgramKey.Convert(sourceList)
    End Function

    Public Shared Function Convert(ByVal source As DataObjectV42.Device.Address.CProgramKey) As Vb.Device.Address.CProgramKey
        Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV41.Address.CProgramKey.Convert(source)
    End Function
#End Region

End Class
End Namespace
