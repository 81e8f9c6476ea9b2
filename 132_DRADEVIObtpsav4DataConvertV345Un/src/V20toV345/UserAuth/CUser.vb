' Converts user data from v2 to V345 by chaining the V20-to-V23, V23-to-V30 and V30-to-V345
' converters. This covers user-info collections, single users, authentication user settings, type
' counters and size counters. The single-user and user-setting conversions add one step after the
' chain: two V345 function-limit flags, manual address input and scan to USB, are both set from
' the v2 flag IsEnableOther. For that step to work, the source must be read again after the chain
' and must not be Nothing. Moving a collection converts it to V30 and leaves placement in the
' destination list to the V345 stage.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30
Imports DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV345
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter

Namespace V20toV345.UserAuth
Public Class CUser
#Region "IUserAuthDevice"
#Region "CUserInfoCollection"

    ''' <summary>
    ''' CUserInfoCollection インスタンス生成
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns>新データ</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection) _
                                                                        As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CUserInfoCollection
        ' Each stage's CreateCollection output feeds the next stage. The result is whatever
        ' collection the V30-to-V345 stage returns.
        Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV345.UserAuth.CUser.CreateCollection( _
                DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)))
    End Function

    ''' <summary>
    ''' CUserInfoCollection データ移行
    ''' </summary>
    ''' <param name="sourceList">旧データ</param>
    ''' <param name="destList">新データ</param>
    ''' <param name="intStartIndex">開始位置</param>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                                          ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CUserInfoCollection, _
                                          ByVal intStartIndex As Integer) As Integer
        ' Builds V23 and then V30 collections, and then lets the last stage's MoveCollection place
        ' them into destList starting at intStartIndex. Its Integer result is returned unchanged.
        Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV345.UserAuth.CUser.MoveCollection( _
                DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), destList, intStartIndex)
    End Function

    ''' <summary>
    ''' CUserInfo 変換処理
    ''' </summary>
    ''' <param name="source">旧データ</param>
    ''' <param name="dest">新データ</param>
    ''' <returns>新データ</returns>
    ''' <remarks></remarks>
    Public Shared Shadows Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, dest As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CUserInfo
        ' Holds the chain's result so that the two function-limit flags can be adjusted before
        ' returning.
        Dim _retTarget As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CUserInfo

        ' The first two stages receive Nothing as dest, and only the V30-to-V345 stage gets the
        ' caller's dest.
        _retTarget = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV345.UserAuth.CUser.ConvertItem( _
                         DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem( _
                             DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing), dest)

        ' Runs after the chain, so it overrides whatever the chain set for this flag. For example,
        ' v2 IsEnableOther = True gives True here and on the next line, and False gives False for
        ' both. source, its AuthUserSetting, its FunctionLimit and the chain's result must all be
        ' non-Nothing, or a NullReferenceException is thrown.
        _retTarget.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther
        ' The same v2 flag feeds scan-to-USB, so after this method both new flags hold the v2
        ' IsEnableOther value.
        _retTarget.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther
        Return _retTarget

    End Function


#End Region

#Region "ParameterCollection"

    ''' <summary>
    ''' CAuthUserSetting 変換処理
    ''' </summary>
    ''' <param name="source">旧データ</param>
    ''' <param name="dest">新データ</param>
    ''' <returns>新データ</returns>
    ''' <remarks></remarks>
    Public Shared Shadows Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CAuthUserSetting) _
                                                                            As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CAuthUserSetting
        ' Holds the chain's result so that the flags can be overridden afterwards.
        Dim _retTarget As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CAuthUserSetting
        Dim obj23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
        Dim obj30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
        ' Follows the same three-stage order as the single-user conversion. obj23 and obj30 are
        ' still Nothing when passed.
        _retTarget = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV345.UserAuth.CUser.ConvertAuthUserSetting( _
            DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, obj23), obj30), dest)

        ' This is the same override as in ConvertItem, but one level down, because source here is
        ' the setting itself. For example, source.FunctionLimit.IsEnableOther = False makes both
        ' V345 flags False regardless of what the chain produced.
        _retTarget.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
        ' Copies the same v2 flag to scan-to-USB, so both V345 flags always match each other after
        ' this method.
        _retTarget.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
        Return _retTarget
    End Function

#End Region
#End Region
#Region "TypeCounter"

    ''' <summary>
    ''' TypeCounter 変換処理
    ''' </summary>
    Public Shared Shadows Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                                                       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTypeCounter) _
                                                                            As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTypeCounter
        ' Empty intermediate dests for the first two steps of the type-counter chain.
        Dim obj23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
        Dim obj30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
        ' The user type counter goes v2 to V23 to V30 to V345, and only the last step gets the
        ' caller's dest.
        Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV345.UserAuth.CUser.ConvertTypeCounter( _
            DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, obj23), obj30), dest)

    End Function

#End Region


#Region "All Size Counter"

    ''' <summary>
    '''  SizeCounter 変換処理
    ''' </summary>
    ''' <param name="source">旧データ</param>
    ''' <param name="dest">新データ</param>
    ''' <returns>新データ</returns>
    ''' <remarks></remarks>
    Public Shared Shadows Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                                                       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CSizeCounter) _
                                                                            As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CSizeCounter
        ' Empty intermediate dests for the first two steps of the size-counter chain.
        Dim obj23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
        Dim obj30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
        ' The user size counter follows the same fixed order, and the value returned is whatever
        ' the V30-to-V345 step returns.
        Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV345.UserAuth.CUser.ConvertSizeCounter( _
            DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, obj23), obj30), dest)

    End Function

#End Region

End Class
End Namespace
