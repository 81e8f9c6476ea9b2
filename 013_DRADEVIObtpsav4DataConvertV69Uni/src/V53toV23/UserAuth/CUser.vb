' Converts user records and their parameters, meaning user-info collections, single users, the
' auth-user setting, and the type and size counters, from V53 to V23 by way of V30. Wherever an
' oAppOption is taken, it is applied only in the V53-to-V30 stage. The V30-to-V23 stage always
' receives the intermediate object alone. The class keeps no state between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V53toV30

Namespace V53toV23.UserAuth
    Public Class CUser
        ''' <summary>
        ''' Converts each user entry into a V30 collection, applying oAppOption there, and then
        ''' builds a new V23 collection from it.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, _
            ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
            As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection
            Dim _buf As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection _
                = V53toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(_buf)
        End Function

        ''' <summary>
        ''' Creates the complete V30 collection first, and then has the V30-to-V23 MoveCollection
        ''' insert its entries into destList starting at intStartIndex. The Integer returned by that
        ''' call is passed straight back.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, _
            ByRef destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, _
            ByVal intStartIndex As Integer, _
            ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            Dim _buf As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection _
                = V53toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.MoveCollection(_buf, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' dest is ByVal here. A target replaced inside the second stage is therefore only seen
        ''' through the returned object, not through the caller's variable.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo, _
            ByVal dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo, _
            ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo
            Dim _buf As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo _
                = V53toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption)
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(_buf, dest)
        End Function

        ''' <summary>
        ''' Converts the auth-user setting with oAppOption in the first stage only. dest is handed
        ''' to the V30-to-V23 step as the caller passed it.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, _
            ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, _
            ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting
            Dim _buf As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting _
                = V53toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption)
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(_buf, dest)
        End Function

        ''' <summary>
        ''' Forwards to the CUser counter converters, not the CTrack ones. Callers converting user
        ''' counters should therefore go through this class.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, _
                ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
            Dim _buf As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = _
                V53toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(_buf, dest)
        End Function

        ''' <summary>
        ''' Converts the size counter through a fresh V30 intermediate and passes dest to the
        ''' V30-to-V23 CUser converter.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, _
                ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
            Dim _buf As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = _
                V53toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(_buf, dest)
        End Function

    End Class

End Namespace
