' Converts user-account data from the V50 model down to V20. This covers user info collections,
' single users, authentication user settings, and type and size counters. Like the other
' converters here, every method chains V50 to V30, V30 to V23 and V23 to V20, gives the
' intermediate hops Nothing as their destination, and passes the caller's dest only to the last
' hop. An application option object is passed into the V50-to-V30 step of the collection, item and
' auth-user-setting conversions. The counter conversions take no option, and no state is shared
' between calls.
Imports System
Imports System.collections.Generic

Imports System.Runtime.Remoting
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports dto201UserAuth = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports dto224Parameter = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter
Imports dto322Parameter = DRADEVIO.bt.psa.v2.DataObjectV322.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V50toV20.UserAuth

    ''' <summary>
    '''     CUser
    ''' </summary>
    Public Class CUser
        ''' <summary>
        '''     CreateCollection
        ''' </summary>
        ''' <param name="sourceList">[IN]sourceList</param>
        ''' <returns>Converted Collection</returns>
        ''' <remarks>Convert User Info Collection to destination Collection</remarks>
        Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV50.Device.UserAuth.CUserInfoCollection, _
                                                ByVal oAppOption As CAppOption) _
                                               As v2.DataObject.Device.UserAuth.CUserInfoCollection

            ' oAppOption is given only to the V50-to-V30 collection conversion. The V30-to-V23 and
            ' V23-to-V20 steps are called without it, so only the first hop receives the option.
            Dim convertedList23 As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = v4.DataConvertV60.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(v4.DataConvertV60.UnityToUnity.V50toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption))

            ' The V20 collection is produced entirely by the V23-to-V20 converter.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(convertedList23)
        End Function
        ''' <summary>
        '''     MoveCollection
        ''' </summary>
        ''' <param name="sourceList">[IN]sourceList</param>
        ''' <param name="destList">[OUT]destinationList</param>
        ''' <param name="intStartIndex">[IN]intStartIndex</param>
        ''' <param name="oAppOption">[IN]oAppOption</param>
        ''' <returns>the index which finishing transform in source list</returns>
        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV50.Device.UserAuth.CUserInfoCollection, _
        ByRef destList As v2.DataObject.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, _
                                                    ByVal oAppOption As CAppOption) As Integer
            ' As in CreateCollection, the full source list is converted to V23 first.
            ' intStartIndex is applied only in the V23-to-V20 move, against positions in that
            ' converted list.
            Dim convertedList23 As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = v4.DataConvertV60.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(v4.DataConvertV60.UnityToUnity.V50toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption))

            ' The move's returned index is passed through unchanged. destList is ByRef, so a list
            ' the move assigns reaches the caller.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(convertedList23, destList, intStartIndex)
        End Function
        ''' <summary>
        '''     ConvertItem
        ''' </summary>
        ''' <param name="source">[IN]sourceItem</param>
        ''' <param name="dest">[OUT]destinationItem</param>
        ''' <param name="oAppOption">[IN]oAppOption</param>
        ''' <returns>get destinationItem</returns>
        ''' <remarks>Convert Source Item to destinationItem</remarks>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV50.Device.UserAuth.CUserInfo, _
        ByVal dest As v2.DataObject.Device.UserAuth.CUserInfo, _
                                                    ByVal oAppOption As CAppOption) _
                                                            As v2.DataObject.Device.UserAuth.CUserInfo

            ' The V50-to-V30 item conversion is the only hop that receives oAppOption. Both
            ' intermediate hops get Nothing as their destination.
            Dim userInfo23 As v2.DataObjectV23.Device.UserAuth.CUserInfo = v4.DataConvertV60.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(v4.DataConvertV60.UnityToUnity.V50toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption), Nothing)

            ' dest is ByVal here, so a V20 object created by the last hop reaches the caller only
            ' through the return value.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(userInfo23, dest)
        End Function

        ''' <summary>
        '''     ConvertAuthUserSetting
        ''' </summary>
        ''' <param name="source">[IN]source definition</param>
        ''' <param name="dest">[OUT]convert definition</param>
        ''' <returns>converted defination</returns>
        Public Shared Function ConvertAuthUserSetting( _
            ByVal source As v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting, _
            ByRef dest As dto224Parameter.CAuthUserSetting, _
                    ByVal oAppOption As CAppOption _
        ) As dto224Parameter.CAuthUserSetting

            Dim paramV50 As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting = source
            ' Among this class's parameter conversions, only the auth user setting needs
            ' oAppOption. As with user info, it is passed to the first hop.
            Dim paramV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = v4.DataConvertV60.UnityToUnity.V50toV30.UserAuth.CUser.ConvertAuthUserSetting(paramV50, Nothing, oAppOption)
            Dim paramV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = v4.DataConvertV60.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(paramV30, Nothing)

            ' dest is ByRef, so the caller's variable reflects whatever the final hop assigns, and
            ' that same object is returned.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(paramV23, dest)
        End Function
        ''' <summary>
        '''     ConvertTypeCounter
        ''' </summary>
        ''' <param name="source">[IN]source definition</param>
        ''' <param name="dest">[OUT]convert definition</param>
        ''' <returns>converted defination</returns>
        Public Shared Function ConvertTypeCounter( _
            ByVal source As v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, _
            ByRef dest As dto224Parameter.CTypeCounter _
        ) As dto224Parameter.CTypeCounter

            Dim paramV50 As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter = source
            ' These counters go through the CUser converters at every hop, not the CTrack ones,
            ' even though both classes accept the same V50 counter type.
            Dim paramV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = v4.DataConvertV60.UnityToUnity.V50toV30.UserAuth.CUser.ConvertTypeCounter(paramV50, Nothing)
            Dim paramV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = v4.DataConvertV60.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(paramV30, Nothing)

            ' Only the last hop sees the caller's dest.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(paramV23, dest)
        End Function
        ''' <summary>
        '''     ConvertSizeCounter
        ''' </summary>
        ''' <param name="source">[IN]source definition</param>
        ''' <param name="dest">[OUT]convert definition</param>
        ''' <returns>converted defination</returns>
        Public Shared Function ConvertSizeCounter( _
            ByVal source As v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, _
            ByRef dest As dto224Parameter.CSizeCounter _
        ) As dto224Parameter.CSizeCounter

            Dim paramV50 As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter = source
            ' The size counter follows the same three-hop chain as the type counter, using the
            ' CUser converters.
            Dim paramV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = v4.DataConvertV60.UnityToUnity.V50toV30.UserAuth.CUser.ConvertSizeCounter(paramV50, Nothing)
            Dim paramV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = v4.DataConvertV60.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(paramV30, Nothing)

            ' dest is ByRef, so an object created by the final converter is also handed back
            ' through it.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(paramV23, dest)
        End Function
    End Class
End Namespace
