' Upgrades v2 user-authentication settings and Active Directory domain entries to the V53 model by
' chaining three stage converters: V20toV23, then V23toV30, then V30toV53. Each inner stage is
' handed Nothing as its destination, so only the final stage receives the caller's dest and any
' extra flag.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa

Namespace V20toV53.UserAuth
	Public Class CAuthSetting
		''' <summary>
		''' OpeClass　Items
		''' </summary>
		Public Shared Function ConvertItem( _
				ByVal source As v2.DataObject.Device.UserAuth.CAuthSetting, _
				ByRef dest As v4.DataObjectV53.Device.UserAuth.CAuthSetting, _
				ByVal IsMonochrome As Boolean _
				) As v4.DataObjectV53.Device.UserAuth.CAuthSetting
            ' IsMonochrome reaches only the V30toV53 stage; the two earlier stages convert without
            ' it.
            Return V30toV53.UserAuth.CAuthSetting.ConvertItem( _
                v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem( _
                v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing), _
                Nothing), dest, IsMonochrome)
        End Function

        ''' <summary>
        ''' OpeClass　List
        ''' </summary>
        Public Shared Function ConvertList( _
                    ByVal source As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                    ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
            ) As v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Uses the same three-stage chain as ConvertItem, with no monochrome flag involved at
            ' any stage.
            Return V30toV53.UserAuth.CAuthSetting.ConvertList( _
                v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList( _
                v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing), _
                Nothing), dest)
        End Function
    End Class
End Namespace
