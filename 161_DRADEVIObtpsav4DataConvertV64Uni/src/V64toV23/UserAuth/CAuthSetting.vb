' Converts V64 user authentication settings to V23 in two stages: V64 to V30, then the V30-to-V23
' converter in the v3 namespace.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V64toV30.UserAuth

Namespace V64toV23.UserAuth
    Public Class CAuthSetting

#Region "ConvertItem"
        Public Shared Function ConvertItem(ByVal source As DataObjectV64.Device.UserAuth.CAuthSetting, _
                                       ByRef dest As DataObjectV23.Device.UserAuth.CAuthSetting, _
                                       ByVal IsNeedTrack As Boolean) As DataObjectV23.Device.UserAuth.CAuthSetting

            ' IsNeedTrack affects only the first stage. The V30 intermediate is built with Nothing
            ' as its destination, and the caller's dest goes to the second stage.
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem( _
                     V64toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack), dest)

        End Function
#End Region

#Region "ConvertActiveDirectoryDomainInfo"
        ''' <summary>
        ''' Takes one Active Directory domain info object rather than a list, and runs it through
        ''' the same two stages.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV64.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Return _
                v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList( _
                V64toV30.UserAuth.CAuthSetting.ConvertList(source))

        End Function
#End Region

    End Class
End Namespace
