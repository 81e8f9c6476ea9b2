' Converts V53 user information to V20: user collections, single users, authenticated-user
' settings, and type and size counters. The V53-to-V30, V30-to-V23 and V23-to-V20 stage converters
' run in that order. The application option goes only to the first stage for collections, items
' and user settings, and the counter methods take none. Each stage's return value feeds the next,
' and a caller's destination, where given, reaches only the last stage.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports V20 = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports v53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth

Namespace V53toV20.UserAuth
Public Class CUser

    ''' <summary>
    ''' oAppOption affects only the V53-to-V30 step; the later stages convert whatever that step
    ''' produced.
    ''' </summary>
    Public Shared Function CreateCollection(sourceList As v53.CUserInfoCollection, oAppOption As CAppOption) _
                             As V20.CUserInfoCollection
        Dim v30list As V30.CUserInfoCollection = V53toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)

        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(V30toV23.UserAuth.CUser.CreateCollection(v30list))
    End Function

    ''' <summary>
    ''' The entire source is built into intermediate V30 and V23 collections first. The V23-to-V20
    ''' stage then places them into destList starting at intStartIndex, and that stage's Integer is
    ''' returned.
    ''' </summary>
    Public Shared Function MoveCollection(sourceList As v53.CUserInfoCollection, _
     ByRef destList As V20.CUserInfoCollection, intStartIndex As Integer, _
     oAppOption As CAppOption) As Integer

        Dim v30list As V30.CUserInfoCollection = V53toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(V30toV23.UserAuth.CUser.CreateCollection(v30list), destList, intStartIndex)
    End Function

    ''' <summary>
    ''' dest is ByVal, so a replacement made by the final stage reaches the caller only through the
    ''' returned object. The middle stage receives Nothing as its destination.
    ''' </summary>
    Public Shared Function ConvertItem(source As v53.CUserInfo, dest As V20.CUserInfo, _
                                         ByVal oAppOption As CAppOption) As V20.CUserInfo
		Dim v53UserInfo As v53.CUserInfo = source
		Dim V30UserInfo As V30.CUserInfo = Nothing
		Dim v30Result As V30.CUserInfo = V53toV30.UserAuth.CUser.ConvertItem(v53UserInfo, V30UserInfo, oAppOption)
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(V30toV23.UserAuth.CUser.ConvertItem(v30Result, Nothing), dest)
    End Function

    ''' <summary>
    ''' The V30 and V23 locals start as Nothing and are only offered as destinations, so the result
    ''' flows through the return values. dest is forwarded unchanged to the last stage.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(source As v53.Parameter.CAuthUserSetting, ByRef dest As V20.Parameter.CAuthUserSetting, _
                                                  ByVal oAppOption As CAppOption) As V20.Parameter.CAuthUserSetting
		Dim v53AuthUserSetting As v53.Parameter.CAuthUserSetting = source
		Dim V30AuthUserSetting As V30.Parameter.CAuthUserSetting = Nothing
		Dim v30Result As V30.Parameter.CAuthUserSetting = V53toV30.UserAuth.CUser.ConvertAuthUserSetting(v53AuthUserSetting, V30AuthUserSetting, oAppOption)
		Dim v23AuthUserSetting As V23.Parameter.CAuthUserSetting = Nothing
		Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(V30toV23.UserAuth.CUser.ConvertAuthUserSetting(v30Result, v23AuthUserSetting), dest)
    End Function

    ''' <summary>
    ''' Unlike the user conversions, the counter conversions take no application option.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(source As v53.Parameter.CTypeCounter, ByRef dest As V20.Parameter.CTypeCounter) As V20.Parameter.CTypeCounter
		Dim v53TypeCounter As v53.Parameter.CTypeCounter = source
		Dim V30TypeCounter As V30.Parameter.CTypeCounter = Nothing
		Dim v30Result As V30.Parameter.CTypeCounter = V53toV30.UserAuth.CUser.ConvertTypeCounter(v53TypeCounter, V30TypeCounter)
		Dim v23TypeCounter As V23.Parameter.CTypeCounter = Nothing
		Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(V30toV23.UserAuth.CUser.ConvertTypeCounter(v30Result, v23TypeCounter), dest)
    End Function

    Public Shared Function ConvertSizeCounter(source As v53.Parameter.CSizeCounter, ByRef dest As V20.Parameter.CSizeCounter) As V20.Parameter.CSizeCounter
		Dim v53SizeCounter As v53.Parameter.CSizeCounter = source
		Dim V30SizeCounter As V30.Parameter.CSizeCounter = Nothing
		Dim v30Result As V30.Parameter.CSizeCounter = V53toV30.UserAuth.CUser.ConvertSizeCounter(v53SizeCounter, V30SizeCounter)
		Dim v23SizeCounter As V23.Parameter.CSizeCounter = Nothing
		Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(V30toV23.UserAuth.CUser.ConvertSizeCounter(v30Result, v23SizeCounter), dest)
    End Function
End Class
End Namespace
