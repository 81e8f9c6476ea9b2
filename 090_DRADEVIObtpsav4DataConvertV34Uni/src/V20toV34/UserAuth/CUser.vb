' Converts v2.0 user-account data to v3.4 by chaining the v2.0-to-v2.3, v2.3-to-v3.0 and
' v3.0-to-v3.4 stage converters. For user collections, single users and authenticated-user
' settings, it then applies a correction. The v3.4 function-limit flags IsEnableAddressManualInput
' and IsEnableScanToUsb are both overwritten with the v2.0 IsEnableOther value. For example, a
' v2.0 user with IsEnableOther = False comes out with both flags False, whatever the stages
' produced. Counters are passed through the chain without adjustment.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DataObjectV20 = DRADEVIO.bt.psa.v2.DataObject
Namespace V20toV34.UserAuth
Public Class CUser

#Region "アカウント情報"
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV20.Device.UserAuth.CUserInfoCollection) As DataObjectV34.Device.UserAuth.CUserInfoCollection
        Dim objDataTmp As DataObjectV30.Device.UserAuth.CUserInfoCollection = DataConvertV34.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                     DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))
        Dim objRet As DataObjectV34.Device.UserAuth.CUserInfoCollection = DataConvertV34.UnityToUnity.V30toV34.UserAuth.CUser.CreateCollection(objDataTmp)
        'パラメータ補正
        For i As Integer = 0 To sourceList.Count - 1
            ' Both v3.4 flags take the single v2.0 IsEnableOther value, replacing what the
            ' conversion stages set.
            objRet(i).AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = sourceList(i).AuthUserSetting.FunctionLimit.IsEnableOther
            objRet(i).AuthUserSetting.FunctionLimit.IsEnableScanToUsb = sourceList(i).AuthUserSetting.FunctionLimit.IsEnableOther
        Next
        Return objRet
    End Function
    ''' <summary>
    ''' The result comes straight from the final stage's MoveCollection into destList at
    ''' intStartIndex; the two function-limit flags are not copied from IsEnableOther on this path.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV20.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV34.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
        Dim objDataTmp As DataObjectV30.Device.UserAuth.CUserInfoCollection = DataConvertV34.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                     DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))
        Return DataConvertV34.UnityToUnity.V30toV34.UserAuth.CUser.MoveCollection(objDataTmp, destList, intStartIndex)
    End Function
    Public Shared Function ConvertItem(ByVal source As DataObjectV20.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV34.Device.UserAuth.CUserInfo) As DataObjectV34.Device.UserAuth.CUserInfo
        Dim objDataTmp As DataObjectV30.Device.UserAuth.CUserInfo
        objDataTmp = DataConvertV34.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem( _
                 DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, CType(Nothing, DataObjectV23.Device.UserAuth.CUserInfo)), Nothing)

        Dim objTmp As DataObjectV34.Device.UserAuth.CUserInfo
        ' dest is ByVal, so the stage can fill the passed object but the caller's variable is not
        ' reassigned; objTmp is the stage's return value.
        objTmp = DataConvertV34.UnityToUnity.V30toV34.UserAuth.CUser.ConvertItem(objDataTmp, dest)
        'パラメータ補正
        objTmp.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther
        objTmp.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther

        Return objTmp
    End Function

#End Region

#Region "認証ユーザー設定"
    ''' <summary>
    ''' The same IsEnableOther correction is applied here at the FunctionLimit level, so converting
    ''' a setting on its own matches converting it inside a user.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV20.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting) As DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting
        Dim objDataTmp As DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
        objDataTmp = DataConvertV34.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting( _
            DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), Nothing)

        Dim objTmp As DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting
        objTmp = DataConvertV34.UnityToUnity.V30toV34.UserAuth.CUser.ConvertAuthUserSetting(objDataTmp, dest)
        'パラメータ補正
        objTmp.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
        objTmp.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther

        Return objTmp
    End Function
#End Region

#Region "アカウント毎のタイプ別カウンター"
    ''' <summary>
    ''' Per-account type counters go through the plain three-stage chain with no parameter
    ''' correction.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV20.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter
        Dim objDataTmp As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
        objDataTmp = DataConvertV34.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter( _
                     DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing)
        Return DataConvertV34.UnityToUnity.V30toV34.UserAuth.CUser.ConvertTypeCounter(objDataTmp, dest)
    End Function
#End Region

#Region "アカウント毎のサイズ別カウンター"
    ''' <summary>
    ''' Per-account size counters likewise pass through the chain unchanged, with dest used only by
    ''' the final stage.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV20.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter
        Dim objDataTmp As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
        objDataTmp = DataConvertV34.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter( _
                     DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing)
        Return DataConvertV34.UnityToUnity.V30toV34.UserAuth.CUser.ConvertSizeCounter(objDataTmp, dest)
    End Function
#End Region

End Class
End Namespace
