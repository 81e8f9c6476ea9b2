' Converts V23 user-authentication user data to the V62 model in two hops: the V23toV30 converter
' builds V30 intermediates, and the V30toV62 converter turns them into V62 objects. All methods
' are stateless shared wrappers with no required call order. The application option object is
' handed only to the second hop, and the V23toV30 step is never given it. Any behaviour that
' depends on that option therefore happens while the V62 result is built.
Imports V30toV62 = DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV62
Imports V23toV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23

Namespace V23toV62.UserAuth
    Public Class CUser
        ''' <summary>
        ''' sourceList becomes a complete V30 collection first, and only that intermediate is passed
        ''' with oAppOption to V30toV62.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As V23.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CUserInfoCollection
            Return V30toV62.UserAuth.CUser.CreateCollection(V23toV30.UserAuth.CUser.CreateCollection(sourceList), oAppOption)
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As V23.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            ' The V23 list is converted in full before anything is moved; intStartIndex and the
            ' returned integer are interpreted by V30toV62.MoveCollection, not here.
            Return V30toV62.UserAuth.CUser.MoveCollection(V23toV30.UserAuth.CUser.CreateCollection(sourceList), destList, intStartIndex, oAppOption)
        End Function

        ''' <summary>
        ''' Here dest is taken ByVal, so a replacement object created by the second hop reaches the
        ''' caller only through the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V23.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CUserInfo, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CUserInfo
            Return V30toV62.UserAuth.CUser.ConvertItem(V23toV30.UserAuth.CUser.ConvertItem(source, Nothing), dest, oAppOption)
        End Function

        Public Shared Function ConvertAuthUserSetting(ByVal source As V23.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CAuthUserSetting
            Return V30toV62.UserAuth.CUser.ConvertAuthUserSetting(V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), dest, oAppOption)
        End Function

        ''' <summary>
        ''' The counter conversions take no application option in either hop, unlike the item and
        ''' setting conversions above.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As V23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounter
            Return V30toV62.UserAuth.CUser.ConvertTypeCounter(V23toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As V23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CSizeCounter
            Return V30toV62.UserAuth.CUser.ConvertSizeCounter(V23toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), dest)
        End Function

    End Class
End Namespace
