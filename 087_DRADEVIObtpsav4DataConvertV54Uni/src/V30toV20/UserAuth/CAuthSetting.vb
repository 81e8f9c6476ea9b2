' Converts authentication settings and Active Directory domain info from V3.0 to V2.0 in two
' steps. This project's V30toV23.UserAuth.CAuthSetting produces a V2.3 object, and the CV23
' library's V23toV20 counterpart turns it into V2.0.
Imports D20DO = DRADEVIO.bt.psa.v2.DataObject
Imports D20DOC = DRADEVIO.bt.psa.v2.DataObject.Collection
Imports D20DOE = DRADEVIO.bt.psa.v2.DataObject.Enum
Imports D23DO = DRADEVIO.bt.psa.v2.DataObjectV23
Imports D23DOE = DRADEVIO.bt.psa.v2.DataObjectV23.Enum
Imports D30DO = DRADEVIO.bt.psa.v3.DataObjectV30
Imports [DO] = DRADEVIO.bt.psa.v4.DataObjectV54
Imports CV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity

Namespace V30toV20.UserAuth

    Public Class CAuthSetting

        ''' <summary>CAuthSettingオブジェクトの変換</summary>
        ''' <param name="source">設定元オブジェクト</param>
        ''' <param name="dest">設定先オブジェクトの参照</param>
        ''' <returns>設定先オブジェクトの参照</returns>
        Public Shared Function ConvertItem(ByVal source As D30DO.Device.UserAuth.CAuthSetting, ByRef dest As D20DO.Device.UserAuth.CAuthSetting) As D20DO.Device.UserAuth.CAuthSetting
            ' Nothing is given as the V2.3 destination; the caller's ByRef dest is handed only to
            ' the final step.
            Dim tmp23 = V30toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing)
            Return CV23.V23toV20.UserAuth.CAuthSetting.ConvertItem(tmp23, dest)
        End Function

        ''' <summary>CActiveDirectoryDomainInfoオブジェクトの変換</summary>
        Public Shared Function ConvertList(ByVal source As D30DO.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As D20DO.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Despite its name, ConvertList takes and returns a single CActiveDirectoryDomainInfo,
            ' not a list, and has no destination parameter.
            Dim tmp23 = V30toV23.UserAuth.CAuthSetting.ConvertList(source)
            Return CV23.V23toV20.UserAuth.CAuthSetting.ConvertList(tmp23)
        End Function

    End Class

End Namespace
