' Converts user-authentication settings and Active Directory domain info from v2 to V521 by
' nesting the v2.0-to-v2.3, v2.3-to-v3.0 and v3.0-to-V521 converters, innermost first. The two
' intermediate steps get Nothing as their destination, and only the final step receives the
' caller's dest.
Imports Src = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter
Imports Dst = DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter

Namespace V20toV521.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' IsMonochrome is passed only to the final v3.0-to-V521 step, so the earlier steps convert
        ''' without it.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V2.DataObject.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As V4.DataObjectV521.Device.UserAuth.CAuthSetting, _
                                           ByVal IsMonochrome As Boolean) _
                                           As V4.DataObjectV521.Device.UserAuth.CAuthSetting

            Return V30toV521.UserAuth.CAuthSetting.ConvertItem( _
                                V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem( _
                                V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing), Nothing), _
                                dest, IsMonochrome)

        End Function

        ''' <summary>
        ''' Sends a single domain-info object through the same three steps, with no monochrome flag
        ''' involved.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As Src.CActiveDirectoryDomainInfo, _
                                           ByRef dest As Dst.CActiveDirectoryDomainInfo) _
                                           As Dst.CActiveDirectoryDomainInfo

            Return V30toV521.UserAuth.CAuthSetting.ConvertList( _
                                V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList( _
                                V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing), Nothing), _
                                dest)

        End Function

    End Class
End Namespace
