' Converts authentication settings and Active Directory domain information from the DataObjectV30
' model down to the v2.DataObject model in two hops. The V30toV23 CAuthSetting converter produces
' a DataObjectV23 object, and the V23toV20 CAuthSetting converter builds the final object from it.
' The domain-info conversion has no target parameter, so its result is simply the returned value.
' Each call is self-contained and keeps no state.
Imports DRADEVIO.bt.psa.v2.DataObject.Device
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter

Namespace V30toV20.UserAuth
''' <summary>
''' Every member is Shared and the class has no fields.
''' </summary>
Public Class CAuthSetting

#Region "AuthSetting.root"
    ''************************************************************************************
    ''' <summary>
    ''' AuthSettingオブジェクト変換処理
    ''' </summary>
    ''' <param name="source">AuthSettingオブジェクト</param>
    ''' <returns>AuthSettingオブジェクト</returns>
    ''' <history>v2.000  2014.02.27  合併対応
    '''          v2.060  2014.05.09  RC Patch Start Dokodemo
    ''' </history>
    ''************************************************************************************
    Public Shared Function ConvertItem(ByVal source As psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting, _
                                       ByRef dest As v2.DataObject.Device.UserAuth.CAuthSetting) As v2.DataObject.Device.UserAuth.CAuthSetting
        'AuthSetting オブジェクト変換
        Dim tmpSource As psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = source
        ' The intermediate starts as Nothing, so the first hop's return value alone decides what
        ' reaches the second hop.
        Dim tmpDest As psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = Nothing
        ' The caller's dest is not used by this first hop. It is passed ByRef to the V23toV20
        ' step, so a new object assigned there also reaches the caller's variable.
        tmpDest = v4.DataConvertV65.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(tmpSource, tmpDest)

        '各変換先へ変換処理を行う
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(tmpDest, dest)

    End Function
#End Region

    ''*********************************************
#Region "ActiveDirectoryInfo.activeDirectoryDomainInfo"
    ''*********************************************

    ''************************************************************************************
    ''' <summary>
    ''' activeDirectoryDomainInfoオブジェクト変換
    ''' </summary>
    ''' <param name="source">activeDirectoryDomainInfoオブジェクト</param>
    ''' <returns>activeDirectoryDomainInfoオブジェクト</returns>
    ''' <history>v2.000  2014.02.27  V2.0初版
    '''          v2.060  2014.05.09  RC Patch Start Dokodemo
    ''' </history>
    ''************************************************************************************
    Public Shared Function ConvertList(ByVal source As  _
          psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo


        'CActiveDirectoryDomainInfoオブジェクト変換
        Dim tmpResult As psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = v4.DataConvertV65.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(source)
        '各変換先へ変換処理を行う
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(tmpResult)
    End Function
#End Region


End Class
End Namespace
