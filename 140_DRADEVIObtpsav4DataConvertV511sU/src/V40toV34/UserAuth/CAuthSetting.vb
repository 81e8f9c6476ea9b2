' Converts user authentication settings from V40 to V34 by forwarding each call to
' DataConvertV34.UnityToUnity.V40toV34.UserAuth.CAuthSetting. Besides the whole-setting
' conversion, three ConvertList overloads turn domain and server entries into their V34 forms. The
' compiler picks among them by argument count and type.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV34

Namespace V40toV34.UserAuth
    Public Class CAuthSetting
#Region " ConvertCAuthSetting "

        Public Overloads Shared Function ConvertItem( _
                    ByVal source As DataObjectV40.Device.UserAuth.CAuthSetting, _
                    ByRef dest As DataObjectV34.Device.UserAuth.CAuthSetting _
                    ) As DataObjectV34.Device.UserAuth.CAuthSetting

            Return DataConvertV34.UnityToUnity.V40toV34.UserAuth.CAuthSetting.ConvertItem(source, dest)

        End Function

#End Region

#Region "Convert Wihtin List"
        ''' <summary>
        ''' Passes both the V40 domain info and the caller's V34 domain object to the delegate and
        ''' returns its result.
        ''' </summary>
        Public Overloads Shared Function ConvertList( _
                    ByVal source As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                    ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                    ) As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Return DataConvertV34.UnityToUnity.V40toV34.UserAuth.CAuthSetting.ConvertList(source, dest)

        End Function

        ''' <summary>
        ''' Turns a V40 server setting into a V34 authentication server entry. The type changes name
        ''' between the two versions.
        ''' </summary>
        Public Overloads Shared Function ConvertList( _
                    ByVal source As DataObjectV40.Device.UserAuth.Parameter.CServerSetting _
                    ) As DataObjectV34.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Return DataConvertV34.UnityToUnity.V40toV34.UserAuth.CAuthSetting.ConvertList(source)

        End Function

        ''' <summary>
        ''' Differs from the two-argument overload in what it returns. The same V40 domain info
        ''' becomes a V34 authentication server entry rather than a V34 domain object.
        ''' </summary>
        Public Overloads Shared Function ConvertList( _
                    ByVal source As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                    ) As DataObjectV34.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Return DataConvertV34.UnityToUnity.V40toV34.UserAuth.CAuthSetting.ConvertList(source)

        End Function
#End Region

#Region "SetEditFlag"
        Private Shared Sub SetEditFlag( _
            ByRef enmEditFlag As DataObjectV34.Device.Common.CEnumDefine.EEditFlag _
            )

            ' Only Modified is matched, and it is written back as Modified. Any other value leaves
            ' the flag as it was passed.
            Select Case enmEditFlag
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                    enmEditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified

            End Select

        End Sub
#End Region
    End Class
End Namespace
