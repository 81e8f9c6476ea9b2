' Converts user authentication data from V60 to V23: user info collections, single user entries,
' authenticated-user settings, and type and size counters. Each method runs the matching V60toV30
' converter first and passes its V30 result to the matching V30toV23 converter. Where a method
' takes oAppOption, it goes only to the V60toV30 step. The caller's destination or start index
' goes only to the V30toV23 step.
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V60toV30.UserAuth
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth

Namespace V60toV23.UserAuth
    '++++++++++++++++++++++++++++++++++++++
    '## 機能説明  : CUserデータオブジェクトの変換クラス
    '
    '## 備考      : 
    '++++++++++++++++++++++++++++++++++++++
    Public Class CUser

        '******************************************
        '機能      : CUserInfoCollectionのマッピング
        '不変条件  : 
        '備考      : 
        '履歴      : 
        '******************************************
        Public Overloads Shared Function CreateCollection(ByVal sourceList As bt.psa.v4.DataObjectV60.Device.UserAuth.CUserInfoCollection, _
                                                          ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection

            ' The application options affect only the V60toV30 collection; the V30toV23 step
            ' receives no options.
            Return bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection( _
                        V60toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption))

        End Function

        '******************************************
        '機能      : MoveCollectionのマッピング
        '不変条件  : 
        '備考      : 
        '履歴      : 
        '******************************************
        Public Overloads Shared Function MoveCollection(ByVal sourceList As bt.psa.v4.DataObjectV60.Device.UserAuth.CUserInfoCollection, _
                                                        ByRef destList As bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, _
                                                        ByVal intStartIndex As Integer, _
                                                        ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

            ' The V60 collection is first turned into a V30 collection. The V30toV23
            ' MoveCollection then writes into destList from intStartIndex, and its integer result
            ' is returned unchanged.
            Return bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.MoveCollection( _
                        V60toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption), _
                        destList, _
                        intStartIndex)

        End Function

        '******************************************
        '機能      : V60→V23の変換（プロパティを展開してのコピー）
        '不変条件  : 
        '備考      : 
        '履歴      : 
        '******************************************
        Public Overloads Shared Function ConvertItem(ByVal source As bt.psa.v4.DataObjectV60.Device.UserAuth.CUserInfo, _
                                                ByVal dest As bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo, _
                                                ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo

            ' dest is ByVal here, so if the V30toV23 step swaps in another object, the caller sees
            ' it only through the return value. The V60toV30 step gets Nothing as its destination.
            Return bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem( _
                        V60toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption), _
                        dest)

        End Function

        '******************************************
        '機能      : V60→V23の変換（プロパティを展開してのコピー）
        '不変条件  : 
        '備考      : 
        '履歴      : 
        '******************************************
        Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                             ByRef dest As bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                             ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting

            ' Like the user entries, this settings conversion passes oAppOption to the first step.
            ' dest is ByRef and is used only by the second step.
            Return bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting( _
                        V60toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption), _
                        dest)

        End Function

        '******************************************
        '機能      : V60→V23の変換（プロパティを展開してのコピー）
        '不変条件  : 
        '備考      : 
        '履歴      : 
        '******************************************
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounter, _
                                                             ByRef dest As bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter

            ' These counter conversions take no oAppOption. They go through the CUser converters
            ' of both steps, which are a different class from the CTrack counter converters that
            ' share these method names.
            Return bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter( _
                        V60toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), _
                        dest)

        End Function


        '******************************************
        '機能      : V60→V23の変換（プロパティを展開してのコピー）
        '不変条件  : 
        '備考      : 
        '履歴      : 
        '******************************************
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CSizeCounter, _
                                                ByRef dest As bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter

            ' The size counter uses the same two-step routing, with dest reaching only the
            ' V30toV23 step.
            Return bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter( _
                                V60toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), _
                                dest)

        End Function

    End Class
End Namespace
