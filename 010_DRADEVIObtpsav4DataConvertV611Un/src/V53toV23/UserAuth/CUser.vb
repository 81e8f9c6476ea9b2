' Converts V53 user settings (user collections, single users, authenticated-user settings and the
' colour/mono and paper-size counters) into V23 objects by way of V30. Each method first runs the
' V53toV30.UserAuth.CUser converter and then hands its V30 result to the matching
' V30toV23.UserAuth.CUser converter, returning that result. The application option object is
' needed only by the first hop of the collection, item and authenticated-user conversions; the
' counter conversions take none. The class holds no fields, so nothing is kept between calls.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.Library
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V53toV23.UserAuth
''' <summary>
''' ユーザー設定のコンバートクラス
''' </summary>
Public Class CUser
#Region "CreateCollection"


    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CUserInfoCollection, _
                                            ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                            As DataObjectV23.Device.UserAuth.CUserInfoCollection

        ' oAppOption is used only when building the V30 collection; the V30toV23 step converts
        ' from the V30 data alone.
        Dim destV30 As DataObjectV30.Device.UserAuth.CUserInfoCollection = V53toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(destV30)
    End Function

#End Region

#Region "MoveCollection"

    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CUserInfoCollection, _
                                          ByRef destList As DataObjectV23.Device.UserAuth.CUserInfoCollection, _
                                          ByVal intStartIndex As Integer, _
                                          ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                            As Integer
        ' The entire V53 list is handed to CreateCollection before the move. Only the resulting
        ' V30 collection, destList and intStartIndex reach the V30toV23 move, and its Integer
        ' result is returned unchanged.
        Dim objSourceListV30 As DataObjectV30.Device.UserAuth.CUserInfoCollection = V53toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.MoveCollection(objSourceListV30, destList, intStartIndex)
    End Function

#End Region

#Region "ConvertItem"

    Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.UserAuth.CUserInfo, _
                                       ByVal dest As DataObjectV23.Device.UserAuth.CUserInfo, _
                                       ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                            As DataObjectV23.Device.UserAuth.CUserInfo
        ' The V30 target is passed as Nothing, so the intermediate user object is the first hop's
        ' return value. dest is ByVal, so a new object assigned to it further down does not reach
        ' the caller's variable; use the return value.
        Dim destV30 As DataObjectV30.Device.UserAuth.CUserInfo = V53toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption)
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(destV30, dest)
    End Function

#End Region

    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, _
                                               ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, _
                                               ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                            As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting
        ' destV30 starts as Nothing and receives the first hop's result; dest is ByRef and is
        ' passed on as is to the V30toV23 step.
        Dim destV30 As DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
        destV30 = V53toV30.UserAuth.CUser.ConvertAuthUserSetting(source, destV30, oAppOption)
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(destV30, dest)
    End Function

#Region "ConvertTypeCounter"
    ''' <summary>
    ''' カラー・モノクロページ数（機能ごとカウンタ）変換
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) _
                            As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
        Dim destV30 As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
        ' These counter conversions go through the user converter's own counter methods, not the
        ' track converter's, even though the signatures match.
        destV30 = V53toV30.UserAuth.CUser.ConvertTypeCounter(source, destV30)
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(destV30, dest)
    End Function

#End Region


#Region "ConvertSizeCounter"
    ''' <summary>
    ''' 用紙サイズ別カウンタ変換
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) _
                            As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
        Dim destV30 As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
        destV30 = V53toV30.UserAuth.CUser.ConvertSizeCounter(source, destV30)
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(destV30, dest)
    End Function

#End Region

End Class
End Namespace
