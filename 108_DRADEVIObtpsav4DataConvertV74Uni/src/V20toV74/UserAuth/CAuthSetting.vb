Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v3

Namespace V20toV74.UserAuth
    ''' <summary>
    ''' Converts authentication settings by chaining the V20 to V23, V23 to V30 and V30 to V74
    ''' converters, in that order.
    ''' </summary>
    Public Class CAuthSetting
        ''' <summary>
        ''' Copy a item
        ''' </summary>
        ''' <param name="source">
        ''' In: Original item 
        ''' </param>
        ''' <param name="dest">
        ''' Out: Converted Item
        ''' </param>
        ''' <returns>
        ''' New converted item
        ''' </returns>
        ''' <remarks>
        '''     <para>Created 08/06/2009</para>>
        ''' </remarks>
        Public Shared Shadows Function ConvertItem(ByVal source As psa.v2.DataObject.Device.UserAuth.CAuthSetting, _
                                                   ByRef dest As psa.v4.DataObjectV74.Device.UserAuth.CAuthSetting, _
                                                   ByVal IsMonochrome As Boolean) As psa.v4.DataObjectV74.Device.UserAuth.CAuthSetting

            ' IsMonochrome reaches only the last step. The two inner steps get Nothing as
            ' destination and build new objects.
            Return psa.v4.DataConvertV74.UnityToUnity.V30toV74.UserAuth.CAuthSetting.ConvertItem( _
                   psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem( _
                   psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, CType(Nothing, psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting)), CType(Nothing, psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting)), dest, IsMonochrome)
        End Function

        ''' <summary>
        ''' Copy a item
        ''' </summary>
        ''' <param name="source">
        ''' In: Original item 
        ''' </param>
        ''' <param name="dest">
        ''' Out: Converted Item
        ''' </param>
        ''' <returns>
        ''' New converted item
        ''' </returns>
        ''' <remarks>
        '''     <para>Created 08/06/2009</para>>
        ''' </remarks>
        Public Shared Shadows Function ConvertList(ByVal source As psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                                   ByRef dest As psa.v4.DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As psa.v4.DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' This converts a single Active Directory domain info object, despite the name. Only
            ' the V74 step writes into dest.
            Return psa.v4.DataConvertV74.UnityToUnity.V30toV74.UserAuth.CAuthSetting.ConvertList( _
                   psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList( _
                   psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, CType(Nothing, psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo)), CType(Nothing, psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo)), dest)
        End Function

    End Class
End Namespace
