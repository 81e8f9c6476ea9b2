Option Strict On 
Option Explicit On 


Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth


Namespace V20toV322.UserAuth
	''' <summary>
	''' Conversion Class
	''' </summary>
	''' <remarks>
	''' This class is to convert the older version of class to the newer version of class.
	''' </remarks>
    Public Class CAuthSetting

        ''' <summary>
        ''' Convert AuthSetting
        ''' </summary>
        ''' <param name="source">Source data</param>
        ''' <param name="dest">Destination data</param>
        ''' <returns>Converted AuthSetting</returns>
        Public Shared Function ConvertItem( _
                     ByVal source As v2.DataObject.Device.UserAuth.CAuthSetting, _
                    ByRef dest As DataObjectV322.Device.UserAuth.CAuthSetting) As DataObjectV322.Device.UserAuth.CAuthSetting

            ' The conversion runs V2.0 to V2.3 to V4.0 to V3.2.2, read from the innermost call
            ' outward. Intermediate steps receive Nothing and build their own objects. Only the
            ' caller's ByRef dest is given to the final step.
            Return v4.DataConvertV422.UnityToUnity.V40toV322.UserAuth.CAuthSetting.ConvertItem( _
                    v4.DataConvertV422.UnityToUnity.V23toV40.UserAuth.CAuthSetting.ConvertItem( _
                    v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing), Nothing), dest)

        End Function

#Region "V3.3.32"
        ''' <summary>
        ''' Convert ActiveDirectoryDomainInfo
        ''' </summary>
        ''' <param name="source">Source data</param>
        ''' <param name="dest">Destination data</param>
        ''' <returns>Converted ActiveDirectoryDomainInfo</returns>
        Public Shared Function ConvertList( _
                    ByVal source As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                    ByRef dest As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' The domain info takes the same route as ConvertItem. The intermediate destinations
            ' are Nothing, and dest is used only by the V40toV322 step, which may replace it.
            Return V4.DataConvertV422.UnityToUnity.V40toV322.UserAuth.CAuthSetting.ConvertList( _
                        V4.DataConvertV422.UnityToUnity.V23toV40.UserAuth.CAuthSetting.ConvertList( _
                        V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing), Nothing), dest)

        End Function
#End Region

    End Class
End Namespace
