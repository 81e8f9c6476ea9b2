' Converts user records from the v2 data objects to the V32 objects by chaining the V20toV23,
' V23toV30 and V30toV32 user converters. Each stage's result feeds the next, and the caller's
' destination goes only to the last stage. For a single user and for an auth user setting, one
' flag is then set by hand: the V32 IsEnableScanToUsb is copied from the v2 IsEnableOther, read
' from the original source rather than from any intermediate. Collection, type-counter and
' size-counter conversions are the plain chain with nothing added, and no state is shared between
' calls.
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth
Imports DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V30toV32.UserAuth

Namespace V20toV32.UserAuth
    ''' <summary>
    ''' Holds only Shared methods; each overload accepts a v2 user type and returns the matching V32
    ''' type.
    ''' </summary>
    Public Class CUser

        ''' <summary>Convert函数体</summary>
        ''' <param name="sourceList">原数据</param>
        ''' <returns>一个新建的集合（不是引用）</returns>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection

            ' The inner V20toV23 call runs first, and its V23 collection is the input of the
            ' V23toV30 call.
            Dim objUser As DataObjectV30.Device.UserAuth.CUserInfoCollection = _
                V23toV30.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))

            ' Only this last stage builds V32 objects; the V23 and V30 collections are discarded
            ' after the call.
            Return V30toV32.UserAuth.CUser.CreateCollection(objUser)

        End Function

        ''' <summary>Convert函数体</summary>
        ''' <param name="sourceList">原数据集合</param>
        ''' <param name="destList">目标集合</param>
        ''' <param name="intStartIndex">目标集合的起始下标，一般是0</param>
        ''' <returns>本次移动的次数，应该等于原集合的个数</returns>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                                                        ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection, _
                                                        ByVal intStartIndex As Integer) As Integer

            '基类直接转换
            Dim objUserList As DataObjectV30.Device.UserAuth.CUserInfoCollection = _
                V23toV30.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))

            ' This method does not compare the count with the source size. It returns the last
            ' stage's count unchanged, and destList is forwarded to that stage, which fills it
            ' from intStartIndex.
            Return V30toV32.UserAuth.CUser.MoveCollection(objUserList, destList, intStartIndex)

        End Function


        ''' <summary>Convert函数体</summary>
        ''' <param name="source">原数据</param>
        ''' <param name="dest">目标数据，将被覆盖</param>
        ''' <returns>目标数据</returns>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, _
                                                     ByVal dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo

            ' Both intermediate stages get Nothing as their destination; only the V32 stage sees
            ' the caller's dest.
            Dim objUser As DataObjectV30.Device.UserAuth.CUserInfo = _
                V23toV30.UserAuth.CUser.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing)

            ' destV30toV32 is the object the last stage returns. The flag is set on that object,
            ' not necessarily on dest, and because dest is ByVal the caller must use the return
            ' value.
            Dim destV30toV32 = V30toV32.UserAuth.CUser.ConvertItem(objUser, dest)

            '****不能直接转换的单个属性
            '新旧的IsEnableOther是传输等设置
            '新的IsScanToUsbは是扫描到USB
            destV30toV32.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther

            ' The flag is assigned after the chain, so any value the V30toV32 stage wrote to
            ' IsEnableScanToUsb is overwritten. If source, its AuthUserSetting or its
            ' FunctionLimit is Nothing, that assignment throws NullReferenceException before this
            ' return is reached.
            Return destV30toV32

        End Function

        ''' <summary>Convert函数体</summary>
        ''' <param name="source">原数据</param>
        ''' <param name="dest">目标数据</param>
        ''' <returns>目标数据</returns>
        Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                                ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting) _
                                                                As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting

            ' An auth user setting on its own goes through the same chain, with Nothing as the
            ' destination for the V23 and V30 stages.
            Dim objAuthUserSetting As DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = _
                V23toV30.UserAuth.CUser.ConvertAuthUserSetting(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), Nothing)

            ' dest is ByRef and is forwarded to the last stage; the flag is then written on that
            ' stage's return value.
            Dim destV30toV32 = V30toV32.UserAuth.CUser.ConvertAuthUserSetting(objAuthUserSetting, dest)

            '****不能直接转换的单个属性
            '新旧的IsEnableOther是传输等设置
            '新的IsScanToUsbは是扫描到USB
            destV30toV32.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther

            ' As in ConvertItem, IsEnableScanToUsb is taken from
            ' source.FunctionLimit.IsEnableOther after the chain and so overrides the chain's
            ' value. For example, a v2 setting with IsEnableOther = True yields a V32 setting with
            ' IsEnableScanToUsb = True. A Nothing source.FunctionLimit throws
            ' NullReferenceException.
            Return destV30toV32

        End Function

        ''' <summary>Convert函数体</summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                                                        ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter) _
                                                        As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter

            ' Type counters are converted by the plain chain, with no fields copied by hand.
            Dim objTypeCounter As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = _
                V23toV30.UserAuth.CUser.ConvertTypeCounter(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing)

            ' The last stage's result is returned unchanged.
            Return V30toV32.UserAuth.CUser.ConvertTypeCounter(objTypeCounter, dest)

        End Function

        ''' <summary>Convert函数体</summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                                                        ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter) _
                                                        As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter

            ' Size counters likewise go through all three stages, with Nothing passed as the
            ' intermediate destinations.
            Dim objSizeCounter As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = _
                V23toV30.UserAuth.CUser.ConvertSizeCounter(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing)

            ' The return value comes straight from the V30toV32 size-counter converter, which is
            ' given the caller's dest.
            Return V30toV32.UserAuth.CUser.ConvertSizeCounter(objSizeCounter, dest)

        End Function

    End Class
End Namespace
