Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.DataObjectV322

Namespace V42toV322.Admin

    ''' <summary>IPFiltering convert class.</summary>
    Public Class CIPFiltering

#Region "Convert"

        ''' <summary>V42 convert to V322 IPFiltering class.</summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV322.Device.AdminSetting.Network.CIPFiltering) As DataObjectV322.Device.AdminSetting.Network.CIPFiltering

            ' Calls go to the same-named class in DataConvertV42. Leaving out that qualifier would
            ' bind to this class and recurse until the stack overflows. dest stays ByRef, so the
            ' caller's variable may be replaced, not only filled.
            Return DataConvertV42.UnityToUnity.V42toV322.Admin.CIPFiltering.ConvertItem(source, dest)

        End Function
#End Region

#Region "Private"

        ''' <summary>V42 AddressRange class to V322 AddressRange class Convert.</summary>
        ''' <param name="sourceList">V42 AddressRange class</param>
        ''' <returns>V322 AddressRange class </returns>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV42.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Return DataConvertV42.UnityToUnity.V42toV322.Admin.CIPFiltering.ConvertList(sourceList)

        End Function

#End Region

    End Class

End Namespace
