' Exposes V42-to-V322 conversion of group address entries through two Convert overloads, one for a
' whole collection and one for a single entry. Both return the target's result as is.
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.DataObjectV322

Namespace V42toV322.Address

    Public Class CGroupAbbr

#Region "'Protected Methods CGroupAbbr"

        Public Shared Function Convert(ByVal sourceList As DataObjectV42.Device.Address.CGroupAbbrCollection) As DataObjectV322.Device.Address.CGroupAbbrCollection

            Return DataConvertV42.UnityToUnity.V42toV322.Address.CGroupAbbr.Convert(sourceList)

        End Function

        Public Shared Function Convert(ByVal source As DataObjectV42.Device.Address.CGroupAbbr) As DataObjectV322.Device.Address.CGroupAbbr

            Return DataConvertV42.UnityToUnity.V42toV322.Address.CGroupAbbr.Convert(source)

        End Function

#End Region

    End Class

End Namespace
