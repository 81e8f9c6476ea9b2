' Converts user-authentication settings from the V23 model to V67 by way of V30. Each method runs
' the V23toV30 CAuthSetting converter on the source, then the V30toV67 CAuthSetting converter on
' that result, and returns the V67 object. ConvertItem handles the whole authentication setting
' and ConvertList the Active Directory domain info. Neither keeps state.
Imports DRADEVIO.BIZHUB.PRODUCTDAHC.Plugin
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth

Namespace V23toV67.UserAuth

#Region "Auth"
    Public Class CAuthSetting

        ''' <summary>
        ''' The V23toV30 step never sees IsMonochrom. Only the V30toV67 ConvertItem receives it,
        ''' together with the caller's ByRef dest.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting, _
                                            ByRef dest As bt.psa.v4.DataObjectV67.Device.UserAuth.CAuthSetting, _
                                            ByVal IsMonochrom As Boolean _
                                            ) As bt.psa.v4.DataObjectV67.Device.UserAuth.CAuthSetting
            Dim obj As bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = source
            Dim obj1 As bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
            Dim obj2 As bt.psa.v4.DataObjectV67.Device.UserAuth.CAuthSetting
            obj1 = bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(obj, obj1)
            obj2 = bt.psa.v4.DataConvertV67.UnityToUnity.V30toV67.UserAuth.CAuthSetting.ConvertItem(obj1, dest, IsMonochrom)
            Return obj2
        End Function
        ''' <summary>
        ''' Takes a single domain-info object with a ByRef dest. The first stage gets a Nothing
        ''' destination, and the V30 value it returns is passed on to the V30toV67 stage.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                            ByRef dest As bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                           ) As bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim obj As bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = source
            Dim obj1 As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
            Dim obj2 As bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            obj1 = bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(obj, obj1)
            obj2 = bt.psa.v4.DataConvertV67.UnityToUnity.V30toV67.UserAuth.CAuthSetting.ConvertList(obj1, dest)
            Return obj2
        End Function

    End Class
#End Region

End Namespace
