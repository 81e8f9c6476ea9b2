' Converts V42 group dial settings, either a whole collection or one group, into the V41 model by
' forwarding to the matching Convert overload of UnityToUnity's V42toV41 CGroupAbbr class, adding
' no logic of its own.
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports Vb = DRADEVIO.bt.psa.v4.DataObjectV41

Namespace V42toV41.Address
Public Class CGroupAbbr
#Region "グループ設定"

    Public Shared Function Convert(ByVal sourceList As DataObjectV42.Device.Address.CGroupAbbrCollection) As Vb.Device.Address.CGroupAbbrCollection
        Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV41.Address.CGroupAbbr.Convert(sourceList)
    End Function

    Public Shared Function Convert(ByVal source As DataObjectV42.Device.Address.CGroupAbbr) As Vb.Device.Address.CGroupAbbr
        Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV41.Address.CGroupAbbr.Convert(source)
    End Function
#End Region

End Class
End Namespace
