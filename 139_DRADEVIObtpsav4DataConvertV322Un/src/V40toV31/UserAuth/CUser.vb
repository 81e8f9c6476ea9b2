' Converts CUser data from the v4.0 UserAuth model to v3.1. CreateCollection and MoveCollection
' work on a CUserInfoCollection, ConvertItem works on a single CUserInfo, and the remaining
' methods convert the CAuthUserSetting, CTypeCounter and CSizeCounter parameters. Each method
' forwards to the same-named DataConvertV40 V40toV31 UserAuth CUser method and returns its result
' unchanged. The class keeps no state, and it mirrors CTrack member for member.
Imports DataObjectV40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports DataObjectV31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports DataConvertV40 = DRADEVIO.bt.psa.v4.DataConvertV40

Namespace V40toV31.UserAuth
    ''' <summary>
    ''' Every member is Shared and adds no validation, so the delegate alone decides how Nothing,
    ''' empty or unexpected input is handled.
    ''' </summary>
    Public Class CUser

#Region "Methods"

        ''' <summary> 出力先のコレクションクラスを作成。CUserInfoCollection </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV40.Device.UserAuth.CUserInfoCollection) As DataObjectV31.Device.UserAuth.CUserInfoCollection

            ' 出力先を作成
            Dim destList As DataObjectV31.Device.UserAuth.CUserInfoCollection = DataConvertV40.UnityToUnity.V40toV31.UserAuth.CUser.CreateCollection(sourceList)

            ' 作成したコレクションを返す
            Return destList

        End Function

        ''' <summary> コレクションに要素を指定された配列から取得し追加します </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV40.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV31.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer

            ' destList is ByRef, so if the delegate replaces the collection, the caller's variable
            ' is updated; the returned index is passed on exactly as the delegate computed it.
            Dim intItemIndex As Integer = DataConvertV40.UnityToUnity.V40toV31.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)

            ' 次のインデックス番号を返す
            Return intItemIndex

        End Function

        ''' <summary>ユーザー情報の変換</summary>
        ''' <param name="source">変換元の値</param>
        ''' <param name="dest">変換後の値</param>
        ''' <returns>変換後のオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV31.Device.UserAuth.CUserInfo) As DataObjectV31.Device.UserAuth.CUserInfo

            ' dest is declared ByVal, so a reassignment made by the delegate stays inside this
            ' method and never reaches the caller's variable; only the returned CUserInfo carries
            ' a replaced object out.
            Dim result As DataObjectV31.Device.UserAuth.CUserInfo = DataConvertV40.UnityToUnity.V40toV31.UserAuth.CUser.ConvertItem(source, dest)

            ' 作成した出力先を返す
            Return result

        End Function


#Region "オーバーロード"

        ''' <summary>
        ''' The v3.1 setting is ByRef, so a CAuthUserSetting the delegate assigns becomes the
        ''' caller's object as well as the return value.
        ''' </summary>
        Public Shared Overloads Function ConvertAuthUserSetting(ByVal objV40AuthUserSetting As DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting, ByRef objV31AuthUserSetting As DataObjectV31.Device.UserAuth.Parameter.CAuthUserSetting) As DataObjectV31.Device.UserAuth.Parameter.CAuthUserSetting

            Dim result As DataObjectV31.Device.UserAuth.Parameter.CAuthUserSetting = DataConvertV40.UnityToUnity.V40toV31.UserAuth.CUser.ConvertAuthUserSetting(objV40AuthUserSetting, objV31AuthUserSetting)

            Return result

        End Function

        ''' <summary>
        ''' The user-level type counter is passed through ByRef, just like the v3.1 setting in
        ''' ConvertAuthUserSetting, and the delegate's result is returned as given.
        ''' </summary>
        Public Shared Overloads Function ConvertTypeCounter(ByVal objV40UserTypeCounter As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter, ByRef objV31UserTypeCounter As DataObjectV31.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV31.Device.UserAuth.Parameter.CTypeCounter

            Dim result As DataObjectV31.Device.UserAuth.Parameter.CTypeCounter = DataConvertV40.UnityToUnity.V40toV31.UserAuth.CUser.ConvertTypeCounter(objV40UserTypeCounter, objV31UserTypeCounter)

            Return result

        End Function

        ''' <summary>
        ''' The size counter follows the same ByRef pass-through: a replaced object reaches the
        ''' caller both through the argument and through the return value.
        ''' </summary>
        Public Shared Overloads Function ConvertSizeCounter(ByVal objV40UserSizeCounter As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter, ByRef objV31UserSizeCounter As DataObjectV31.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV31.Device.UserAuth.Parameter.CSizeCounter

            Dim result As DataObjectV31.Device.UserAuth.Parameter.CSizeCounter = DataConvertV40.UnityToUnity.V40toV31.UserAuth.CUser.ConvertSizeCounter(objV40UserSizeCounter, objV31UserSizeCounter)

            Return result

        End Function

#End Region

#End Region

    End Class
End Namespace
