' Converts V30 authentication settings, and a single Active Directory domain entry, to V23. Both
' calls are forwarded with arguments unchanged to the V30toV23 UserAuth CAuthSetting class of the
' v3 DataConvertV30 converter.
Namespace V30toV23.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' V30をV20にコンバートします。
        ''' </summary>
        ''' <param name="source">コンバート元</param>
        ''' <param name="dest">コンバート先</param>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As v2.DataObjectV23.Device.UserAuth.CAuthSetting) As v2.DataObjectV23.Device.UserAuth.CAuthSetting
            ' Any handling of a Nothing dest is left to the forwarded method.
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(source, dest)
        End Function


        ''' <summary>
        ''' V30をV20にコンバートします。
        ''' </summary>
        ''' <param name="source">コンバート元</param>
        ''' <returns>コンバート先</returns>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Despite the method's name, this converts one domain info object, not a list.
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(source)
        End Function


    End Class
End Namespace
