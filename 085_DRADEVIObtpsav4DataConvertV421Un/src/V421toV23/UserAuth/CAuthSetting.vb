' Converts version 4.21 user authentication function settings and Active Directory domain
' information into version 2.3. Each conversion goes through version 3.0, and only the final step
' touches the caller's destination.
Namespace V421toV23.UserAuth


    ''' <summary>
    ''' User authentication function setting class.(Version 4.21 convert to version 2.3)
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' The 3.0 intermediate is written into a local destination that starts as Nothing. The
        ''' caller's ByRef dest is passed only to the 3.0-to-2.3 converter.
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As v4.DataObjectV421.Device.UserAuth.CAuthSetting, ByRef dest As v2.DataObjectV23.Device.UserAuth.CAuthSetting) _
         As v2.DataObjectV23.Device.UserAuth.CAuthSetting

            Dim tmpSource As v4.DataObjectV421.Device.UserAuth.CAuthSetting = source
            Dim tmpDtmp As v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
            Dim tmpSource2 As v3.DataObjectV30.Device.UserAuth.CAuthSetting = v4.DataConvertV421.UnityToUnity.V421toV30.UserAuth.CAuthSetting.ConvertItem(tmpSource, tmpDtmp)

            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(tmpSource2, dest)
        End Function

        ''' <summary>
        ''' Converts domain information with no destination argument. The 3.0 object from the first
        ''' step is the sole input to the 3.0-to-2.3 ConvertList, and its result is returned.
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal source As v4.DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim V23 As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = _
                v4.DataConvertV421.UnityToUnity.V421toV30.UserAuth.CAuthSetting.ConvertList(source)

            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(V23)
        End Function
    End Class
End Namespace
