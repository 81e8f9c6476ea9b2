' Converts user-authentication settings and Active Directory domain information from V34 data
' objects to V20 objects by chaining three single-step converters: V34 to V30, V30 to V23, then
' V23 to V20. No fields are mapped here. Each stage's returned object is passed straight to the
' next, so the stages must run in this order for the types to match.
Imports DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.DataConvertV345

Namespace V34toV20.UserAuth
    ''' <summary>
    ''' CAuthSettingクラスコンバートクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting
        ''' <summary>
        ''' CAuthSettingのコンバートをする
        ''' </summary>
        ''' <param name="source">CAuthSettingの三世代前のオブジェクト</param>
        ''' <param name="dest">CAuthSettingの二世代前のオブジェクト</param>
        ''' <returns>CAuthSettingの二世代前のオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As v2.DataObject.Device.UserAuth.CAuthSetting) _
                                           As v2.DataObject.Device.UserAuth.CAuthSetting
            ' The V30 and V23 holders start as Nothing, so no existing object is reused in the
            ' middle steps. The chain continues with each returned value, not with the holder
            ' variable.
            Dim v30obj As v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
            Dim v30result As v3.DataObjectV30.Device.UserAuth.CAuthSetting = V34toV30.UserAuth.CAuthSetting.ConvertItem(source, v30obj)

            Dim v23obj As v2.DataObjectV23.Device.UserAuth.CAuthSetting = Nothing
            Dim v23result As v2.DataObjectV23.Device.UserAuth.CAuthSetting = V30toV23.UserAuth.CAuthSetting.ConvertItem(v30result, v23obj)

            ' The caller's dest reaches only this last stage. The earlier stages work on their own
            ' intermediate objects.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(v23result, dest)
        End Function

        ''' <summary>
        ''' CActiveDirectoryDomainInfoクラスのリストをコンバートする
        ''' </summary>
        ''' <param name="source">Parameter.CActiveDirectoryDomainInfoクラスオブジェクト</param>
        ''' <returns>Parameter.CActiveDirectoryDomainInfoクラスオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                                            As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' The inner call runs first, so the domain info goes from V34 to V30 and then to V23
            ' in one expression before the V20 stage.
            Dim v23aadi As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = V30toV23.UserAuth.CAuthSetting.ConvertList(V34toV30.UserAuth.CAuthSetting.ConvertList(source))

            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(v23aadi)
        End Function
    End Class
End Namespace
