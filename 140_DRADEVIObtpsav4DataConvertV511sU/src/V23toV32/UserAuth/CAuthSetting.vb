' Converts v2.3 user-authentication settings and Active Directory domain information to v3.2. It
' runs the V23toV30 converter with Nothing as its destination, then passes that result and the
' caller's dest to the matching V30toV32 method.
#Region "<Imports>"
Imports System.Xml.Schema
Imports DRADEVIO.bt.psa.v4
#Region "Components - Objects"
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter
Imports ObjV32 = DRADEVIO.bt.psa.v3.DataObjectV32
Imports ObjV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports ObjV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V30toV32
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30
#End Region
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter
Imports ObjV401 = DRADEVIO.bt.psa.v4.DataObjectV40
#End Region

Namespace V23toV32.UserAuth
    Public Class CAuthSetting

#Region "ConvertItem"
        ''' <summary>
        ''' The returned object is the result of the V30toV32 step, and the caller's dest is never
        ''' given to the first step.
        ''' </summary>
        Public Shared Function ConvertItem(source As ObjV23.Device.UserAuth.CAuthSetting, ByRef dest As ObjV32.Device.UserAuth.CAuthSetting) As ObjV32.Device.UserAuth.CAuthSetting
            Return V30toV32.UserAuth.CAuthSetting.ConvertItem(V23toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing), dest)
        End Function
#End Region

#Region "ConvertActiveDirectoryDomainInfo"
        ''' <summary>
        ''' This takes a single CActiveDirectoryDomainInfo object, not a collection. As in
        ''' ConvertItem, dest is used only in the second step.
        ''' </summary>
        Public Shared Function ConvertList(source As ObjV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As ObjV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As ObjV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Return V30toV32.UserAuth.CAuthSetting.ConvertList(V23toV30.UserAuth.CAuthSetting.ConvertList(source, Nothing), dest)
        End Function
#End Region

    End Class
End Namespace
