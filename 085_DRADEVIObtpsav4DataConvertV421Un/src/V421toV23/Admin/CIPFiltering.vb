' Converts version 4.21 IP-filtering settings and filtering address ranges into version 2.3. Each
' conversion goes through version 3.0 first and then from 3.0 to 2.3.
Namespace V421toV23.Admin
    ''' <summary>
    ''' IP-Filtering information class.(Version 4.21 convert to version 2.3)
    ''' </summary>
    Public Class CIPFiltering

        ''' <summary>
        ''' The 3.0 intermediate goes into a local that starts as Nothing. The caller's dest is
        ''' handed only to the 3.0-to-2.3 converter.
        ''' </summary>
        Public Overloads Shared Function ConvertItem( _
            ByVal source As v4.DataObjectV421.Device.AdminSetting.Network.CIPFiltering, _
            ByRef dest As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering) _
            As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering

            Dim tmpSource As v4.DataObjectV421.Device.AdminSetting.Network.CIPFiltering = source
            Dim tmpDtmp As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing
            Dim tmpSource2 As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = v4.DataConvertV421.UnityToUnity.V421toV30.Admin.CIPFiltering.ConvertItem(tmpSource, tmpDtmp)

            Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(tmpSource2, dest)
        End Function

        ''' <summary>
        ''' Converts one address-range object rather than a destination-based item. The 3.0 result
        ''' of the first step is the only input to the second.
        ''' </summary>
        Public Overloads Shared Function ConvertList( _
        ByVal sourceList As v4.DataObjectV421.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
         As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Dim V30 As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = _
                v4.DataConvertV421.UnityToUnity.V421toV30.Admin.CIPFiltering.ConvertList(sourceList)

            Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(V30)

        End Function
    End Class
End Namespace
