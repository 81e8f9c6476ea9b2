' Converts V4.0 user-authentication data (auth settings, domain info, track info and counters,
' user info and counters) to V2.3 objects. No method here maps fields itself. Each one calls the
' matching V4.0-to-V3.0 converter first and hands the V3.0 result to the matching V3.0-to-V2.3
' converter, so a change in either stage changes what comes out here. Where a destination is
' taken, the first stage always gets Nothing as its destination and the caller's dest is passed
' only to the second stage. CAuthSetting, CTrack and CUser follow this same pattern and share no
' state.
Imports DRADEVIO.bt.psa.v4.DataConvertV40

#Region " Namespace 本番用  "

#End Region

#Region " Namespace 前方互換用 "

#End Region

#Region " Namespace 両用  "
Namespace V40toV23.UserAuth
    ''' <summary>ConverterV2.3用認証設定変換クラス</summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting


        '---------------------------------------------------------------------------
        '   機能：認証設定パラメータをDataObjectV2.3のデータに変換する
        '   引数：source : 変換元パラメータ
        '         dest   : 変換先パラメータ
        '   戻値：変換結果
        '---------------------------------------------------------------------------
        Public Overloads Shared Function ConvertItem(ByVal source As v4.DataObjectV40.Device.UserAuth.CAuthSetting, ByRef dest As v2.DataObjectV23.Device.UserAuth.CAuthSetting) As v2.DataObjectV23.Device.UserAuth.CAuthSetting

            ' The first stage gets Nothing as its destination, so the V3.0 setting exists only as
            ' its return value. The caller's dest, held ByRef here, is handed to the V3.0-to-V2.3
            ' stage, and that stage's return value is returned unchanged.
            Return DataConvertV40.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem( _
                        DataConvertV40.UnityToUnity.V40toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing), dest)

        End Function


        '---------------------------------------------------------------------------
        '   機能：ドメイン情報をDataObjectV2.3のデータに変換する
        '   引数：source : 変換元ドメイン情報
        '   戻値：変換結果
        '---------------------------------------------------------------------------
        Public Overloads Shared Function ConvertList(ByVal source As v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Domain info takes no destination. The V3.0 result of the first stage is the only
            ' input to the second stage, and the second stage's result is what is returned.
            Return DataConvertV40.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList( _
                        DataConvertV40.UnityToUnity.V40toV30.UserAuth.CAuthSetting.ConvertList(source))

        End Function

    End Class


#Region " CTrack 認証追加情報 "

    ''' <summary>ConverterV2.3用認証追加情報変換クラス</summary>
    ''' <remarks></remarks>
    Public Class CTrack

        ''' <summary>ListからTrackInfoCollectionへ変換する</summary>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection) _
                                        As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection

            ' The whole V4.0 collection is first turned into a V3.0 collection. The V3.0-to-V2.3
            ' stage then turns that intermediate collection into the returned V2.3 collection.
            Return v4.DataConvertV40.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection( _
                        v4.DataConvertV40.UnityToUnity.V40toV30.UserAuth.CTrack.CreateCollection(sourceList))

        End Function

        ''' <summary>ListからListへ変換する</summary>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection _
                                                            , ByRef destList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection _
                                                            , ByVal intStartIndex As Integer) As Integer
            ' Only the source goes through the V3.0 stage. destList and intStartIndex pass
            ' unchanged to the V3.0-to-V2.3 MoveCollection, and its Integer result is returned as
            ' is, so that method decides what the index and the result mean.
            Return v4.DataConvertV40.UnityToUnity.V30toV23.UserAuth.CTrack.MoveCollection( _
                        v4.DataConvertV40.UnityToUnity.V40toV30.UserAuth.CTrack.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        ''' <summary>TrackInfoのみのConvertItem</summary>
        Public Overloads Shared Function ConvertItem(ByVal source As v4.DataObjectV40.Device.UserAuth.CTrackInfo, ByVal dest As v2.DataObjectV23.Device.UserAuth.CTrackInfo) As v2.DataObjectV23.Device.UserAuth.CTrackInfo
            ' Unlike most converters here, dest is ByVal. If the second stage assigns a new object
            ' to its parameter, the caller's variable is not changed, so the caller should use the
            ' returned object.
            Return v4.DataConvertV40.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem( _
                        v4.DataConvertV40.UnityToUnity.V40toV30.UserAuth.CTrack.ConvertItem(source, Nothing), dest)
        End Function

        ''' <summary>パラメータをDataObjectV2.3のデータに変換する</summary>
        Public Overloads Shared Function ConvertTrackSetting(ByVal source As v4.DataObjectV40.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting) As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting
            ' Track settings take the two-stage route. The first stage gets Nothing as its
            ' destination, so the intermediate V3.0 setting exists only as its return value and
            ' the caller never sees it.
            Return v4.DataConvertV40.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting( _
                        v4.DataConvertV40.UnityToUnity.V40toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), dest)
        End Function

        ''' <summary>パラメータをDataObjectV2.3のデータに変換する</summary>
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
            ' For the type counter, the stages run V4.0 to V3.0 and then V3.0 to V2.3, and the
            ' caller's dest reaches only the second stage.
            Return v4.DataConvertV40.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter( _
                        v4.DataConvertV40.UnityToUnity.V40toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), dest)
        End Function

        ''' <summary>パラメータをDataObjectV2.3のデータに変換する</summary>
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
            ' CUser has methods with the same name and signature, but this one calls the CTrack
            ' converters of each stage, not the CUser ones.
            Return v4.DataConvertV40.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter( _
                        v4.DataConvertV40.UnityToUnity.V40toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), dest)
        End Function
    End Class

#End Region


#Region " CUser 認証ユーザー情報 "

    ''' <summary>ConverterV2.3用認証ユーザー情報変換クラス</summary>
    ''' <remarks></remarks>
    Public Class CUser


        ''' <summary>ListからUserInfoCollectionへ変換する</summary>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV40.Device.UserAuth.CUserInfoCollection) _
                                        As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection

            ' User collections take the same route as track collections: V4.0 to V3.0 through
            ' CUser.CreateCollection, then that result to V2.3.
            Return v4.DataConvertV40.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection( _
                        v4.DataConvertV40.UnityToUnity.V40toV30.UserAuth.CUser.CreateCollection(sourceList))

        End Function

        ''' <summary>ListからListへ変換する</summary>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV40.Device.UserAuth.CUserInfoCollection _
                                                            , ByRef destList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection _
                                                            , ByVal intStartIndex As Integer) As Integer
            ' As in CTrack.MoveCollection, the source becomes a whole V3.0 collection first.
            ' destList and intStartIndex then pass unchanged to the second stage, whose Integer
            ' result is returned.
            Return v4.DataConvertV40.UnityToUnity.V30toV23.UserAuth.CUser.MoveCollection( _
                        v4.DataConvertV40.UnityToUnity.V40toV30.UserAuth.CUser.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        ''' <summary>UserInfoのみのConvertItem</summary>
        Public Overloads Shared Function ConvertItem(ByVal source As v4.DataObjectV40.Device.UserAuth.CUserInfo, ByVal dest As v2.DataObjectV23.Device.UserAuth.CUserInfo) As v2.DataObjectV23.Device.UserAuth.CUserInfo
            ' dest is ByVal here too, so the caller sees only changes made to the object it
            ' passed, or the returned value.
            Return v4.DataConvertV40.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem( _
                        v4.DataConvertV40.UnityToUnity.V40toV30.UserAuth.CUser.ConvertItem(source, Nothing), dest)
        End Function

        ''' <summary>パラメータをDataObjectV2.3のデータに変換する</summary>
        Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As v4.DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting) As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting
            ' For user settings, the first stage gets Nothing as its destination, and the caller's
            ' dest is used only by the V3.0-to-V2.3 stage.
            Return v4.DataConvertV40.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting( _
                        v4.DataConvertV40.UnityToUnity.V40toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), dest)
        End Function

        ''' <summary>パラメータをDataObjectV2.3のデータに変換する</summary>
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
            ' These counter methods call the CUser converters of both stages, not the CTrack
            ' methods that share their signature.
            Return v4.DataConvertV40.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter( _
                        v4.DataConvertV40.UnityToUnity.V40toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), dest)
        End Function


        ''' <summary>パラメータをDataObjectV2.3のデータに変換する</summary>
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
            ' The size counter for users goes through the CUser converters of both stages, and the
            ' last stage's return value is returned unchanged.
            Return v4.DataConvertV40.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter( _
                        v4.DataConvertV40.UnityToUnity.V40toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), dest)
        End Function


    End Class

#End Region


End Namespace
#End Region
