Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V23toV40.UserAuth
    ''' <summary>
    ''' Authentication settings go from V23 to V30 to V40. The V30 object is built separately on
    ''' each call, because Nothing is passed as its dest.
    ''' </summary>
    Public Class CAuthSetting
        ''' <summary>
        ''' Convert CAuthSetting V23 to V40
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV23.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV40.Device.UserAuth.CAuthSetting) As DataObjectV40.Device.UserAuth.CAuthSetting

            ' Convert V23 to V30
            Dim v30Data As DataObjectV30.Device.UserAuth.CAuthSetting = V23toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing)
            ' Callers get the V40 result from the return value. dest is forwarded only to the last
            ' step.
            Dim v40Data As DataObjectV40.Device.UserAuth.CAuthSetting

            ' Convert v30 to v40
            v40Data = V30toV40.UserAuth.CAuthSetting.ConvertItem(v30Data, dest)

            Return v40Data

        End Function

        ''' <summary>
        ''' Convert CActiveDirectoryDomainInfo list V23 to V40
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Convert V23 to V30
            Dim v30Data As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = V23toV30.UserAuth.CAuthSetting.ConvertList(source, Nothing)
            ' Despite its name, this converts a single CActiveDirectoryDomainInfo, not a
            ' collection. It uses the same two-step route.
            Dim v40Data As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Convert v30 to v40
            v40Data = V30toV40.UserAuth.CAuthSetting.ConvertList(v30Data, dest)

            Return v40Data

        End Function

    End Class
End Namespace
