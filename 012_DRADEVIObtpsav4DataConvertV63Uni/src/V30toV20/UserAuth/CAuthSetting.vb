' Converts authentication settings and Active Directory domain information from the V30 model to
' V20. It goes first through this assembly's V30-to-V23 converter and then through the v2
' library's V23-to-V20 converter.
Imports v20UserAuth = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports v30UserAuth = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports v2_23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports v3_velocity = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter
Imports v2_velocity = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter

Namespace V30toV20.UserAuth
Public Class CAuthSetting

    ''' <summary>
    ''' The first stage gets Nothing as its destination; only the second stage sees the caller's
    ''' ByRef dest, so any object it assigns reaches the caller.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v30UserAuth.CAuthSetting _
                                     , ByRef dest As v20UserAuth.CAuthSetting) As v20UserAuth.CAuthSetting

        Dim v23Item As v2_23.CAuthSetting = DataConvertV63.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing)
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(v23Item, dest)

    End Function
    ''' <summary>
    ''' The domain info passes through both stages with no destination to reuse, and the V23 value
    ''' exists only inside this call.
    ''' </summary>
    Public Overloads Shared Function ConvertList(ByVal source As v3_velocity.CActiveDirectoryDomainInfo) _
                                        As v2_velocity.CActiveDirectoryDomainInfo

        Dim v23Tmp As v2_23.Parameter.CActiveDirectoryDomainInfo = DataConvertV63.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(source)
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(v23Tmp)

    End Function
End Class
End Namespace
