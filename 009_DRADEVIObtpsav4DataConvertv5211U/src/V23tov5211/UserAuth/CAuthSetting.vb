' Converts V23 authentication settings and Active Directory domain info to v5211. Each method runs
' the V23-to-V30 converter first and passes its result to the V30-to-v5211 converter.
Namespace V23tov5211.UserAuth
    Public Class CAuthSetting

#Region "Unity to Unity"
        ''' <summary>
        ''' CAuthSetting
        ''' </summary>
        ''' <param name="source">CAuthSetting</param>
        ''' <param name="dest">CAuthSetting</param>
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CAuthSetting, ByRef dest As v4.DataObjectV5211.Device.UserAuth.CAuthSetting, ByVal IsMonochrom As Boolean) As v4.DataObjectV5211.Device.UserAuth.CAuthSetting

            ' IsMonochrom is not used in the V23-to-V30 hop and goes only to the v5211
            ' ConvertItem, while the first hop gets Nothing as its destination.
            Return v4.DataConvertv5211.UnityToUnity.V30tov5211.UserAuth.CAuthSetting.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing), dest, IsMonochrom)
        End Function

        ''' <summary>
        ''' List CAuthSetting
        ''' </summary>
        ''' <param name="source">List CAuthSetting</param>
        ''' <param name="dest">List CAuthSetting</param>
        Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As v4.DataObjectV5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Takes a single domain info object, not a collection; the first hop gets Nothing as
            ' its destination and dest is forwarded by reference to the second.
            Return v4.DataConvertv5211.UnityToUnity.V30tov5211.UserAuth.CAuthSetting.ConvertList(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, Nothing), dest)
        End Function
#End Region

    End Class

End Namespace
