' Lifts authentication settings and Active Directory domain info from the 2.0 data-object model to
' the 3.2 model by chaining three single-step converters in a fixed order: 2.0 to 2.3, 2.3 to 3.0,
' then 3.0 to 3.2. Each stage's return value, not its temporary destination variable, feeds the
' next stage. Only the caller's dest reaches the final stage. The order is fixed by the types,
' since each stage accepts only the type the previous stage returns.
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObject

Imports DRADEVIO.bt.psa.v2.DataConvertV23
Imports DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V20toV32.UserAuth
Public Class CAuthSetting
    ''' <summary>
    ''' Only the last stage receives dest. The earlier stages get a Nothing destination, so the
    ''' caller has no object at the 2.3 or 3.0 level, and the returned 3.2 object is the one to use.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting, _
            ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting

        Dim cSource As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting = source

        'Convert 2.0 to 2.3
        Dim cTemp23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = Nothing
        Dim cResult23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = _
            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(cSource, cTemp23)

        'Convert 2.3 to 3.0
        Dim cTemp30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
        ' Works on cResult23, the value the first stage returned; cTemp23 is not read again, even
        ' if that stage assigns it.
        Dim cResult30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = _
            DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(cResult23, cTemp30)

        'Convert 3.0 to 3.2
        Dim cResult32 As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting = _
            DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV32.UserAuth.CAuthSetting.ConvertItem(cResult30, dest)

        'Return
        Return cResult32
    End Function

    ''' <summary>
    ''' Runs the same three-stage chain as ConvertItem, but for a single CActiveDirectoryDomainInfo,
    ''' calling the ConvertList member of each stage's CAuthSetting converter.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
            ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        Dim cSource As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = source

        'Convert 2.0 to 2.3
        Dim cTemp23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
        Dim cResult23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = _
            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(cSource, cTemp23)

        'Convert 2.3 to 3.0
        Dim cTemp30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
        ' If an earlier stage throws, the 3.2 stage never runs and dest stays as the caller passed
        ' it, because dest is handed to no other stage.
        Dim cResult30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = _
            DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(cResult23, cTemp30)

        'Convert 3.0 to 3.2
        Dim cResult32 As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = _
            DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV32.UserAuth.CAuthSetting.ConvertList(cResult30, dest)

        'Return
        Return cResult32
    End Function

End Class
End Namespace
