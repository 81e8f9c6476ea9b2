' Converts user information from the V53 model to V2: user lists and entries, authentication user
' settings, and type and size counters. Each method chains V53 to V30, V30 to V23 and V23 to V2,
' using each stage's return value as the next stage's input. A CAppOption is taken only where the
' first stage needs one, namely user collections, user entries and authentication user settings,
' and it is never forwarded past the V30 stage. The caller's destination object is given only to
' the final stage.
Imports DataObjectV2 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports Plugin = DRADEVIO.bt.psa.v2.Plugin
Imports BaseConvV23toV20 = DRADEVIO.bt.psa.v2.DataConvertV23

Namespace V53toV20.UserAuth
    Public Class CUser

#Region "Collection"
        ''' <summary>
        ''' convert from CUserInfoCollection to CUserInfoCollection to meet with DB
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="oAppOption"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV2.Device.UserAuth.CUserInfoCollection
            ' oAppOption is consumed by the first stage only. The V30-to-V23 and V23-to-V2 steps
            ' take no options, so any effect it has must come through the V30 data.
            Dim tmpV23 As DataObjectV23.Device.UserAuth.CUserInfoCollection = V30toV23.UserAuth.CUser.CreateCollection(V53toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption))
            Return BaseConvV23toV20.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(tmpV23)
        End Function
        ''' <summary>
        ''' convert from CUserInfoCollection to CUserInfoCollection to meet with DB
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <param name="oAppOption"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As DataObjectV2.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            ' The complete V23 collection is built first, with the same option handling as
            ' CreateCollection. Items are then moved into destList from intStartIndex, and the
            ' Integer returned by the base MoveCollection is passed back as is.
            Dim tmpV23 As DataObjectV23.Device.UserAuth.CUserInfoCollection = V30toV23.UserAuth.CUser.CreateCollection(V53toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption))
            Return BaseConvV23toV20.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(tmpV23, destList, intStartIndex)
        End Function
#End Region

#Region "item"
        ''' <summary>
        ''' convert from CUserInfo to CUserInfo to meet with DB
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <param name="oAppOption"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.UserAuth.CUserInfo, _
                                           ByVal dest As DataObjectV2.Device.UserAuth.CUserInfo, ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV2.Device.UserAuth.CUserInfo
            ' Unlike the setting and counter methods, dest is ByVal here, so the caller must take
            ' the converted user from the return value and not rely on its own variable being
            ' replaced.
            Dim tmpV23 As DataObjectV23.Device.UserAuth.CUserInfo = V30toV23.UserAuth.CUser.ConvertItem(V53toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption), Nothing)
            Return BaseConvV23toV20.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(tmpV23, dest)
        End Function

        ''' <summary>
        ''' convert from UserAuthSetting
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <param name="oAppOption"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV2.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV2.Device.UserAuth.Parameter.CAuthUserSetting
            Dim tmpV23 As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting
            ' As with user entries, oAppOption is passed unchanged to the first stage. The V30 and
            ' V23 stages use their own return values, with Nothing as destination.
            Dim tmpV30 As DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = V53toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption)
            tmpV23 = V30toV23.UserAuth.CUser.ConvertAuthUserSetting(tmpV30, Nothing)
            Return BaseConvV23toV20.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(tmpV23, dest)
        End Function

        ''' <summary>
        ''' Conver type counter
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV2.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV2.Device.UserAuth.Parameter.CTypeCounter
            Dim tmpV23 As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
            ' This is routed through the CUser converters at every stage. The same-named method in
            ' CTrack goes through the CTrack converters, so choosing between the two classes picks
            ' the conversion path.
            Dim tmpV30 As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = V53toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
            tmpV23 = V30toV23.UserAuth.CUser.ConvertTypeCounter(tmpV30, Nothing)
            Return BaseConvV23toV20.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(tmpV23, dest)
        End Function

        ''' <summary>
        ''' Convert size counter
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV2.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV2.Device.UserAuth.Parameter.CSizeCounter
            Dim tmpV23 As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
            ' This follows the same route as ConvertTypeCounter, with Nothing as the V30 and V23
            ' destinations and the caller's dest used only at the V23-to-V2 step.
            Dim tmpV30 As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = V53toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
            tmpV23 = V30toV23.UserAuth.CUser.ConvertSizeCounter(tmpV30, Nothing)
            Return BaseConvV23toV20.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(tmpV23, dest)
        End Function
#End Region
    End Class
End Namespace
