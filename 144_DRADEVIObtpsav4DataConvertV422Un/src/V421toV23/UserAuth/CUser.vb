' Converts user-authentication user data from the V421 object model to the V23 model by chaining
' two existing converters: V421toV30 first, then V30toV23. Every method has the same shape. It
' builds a V30 intermediate from the source, always with Nothing as that stage's destination, then
' passes the intermediate and the caller's destination or start index to the V30toV23 method of
' the same name. The class has no fields, so calls share no state and need no order. Null or empty
' input is handled however the two stage converters handle it, since nothing here checks it first.
Imports V421 = DRADEVIO.bt.psa.v4.DataObjectV421
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports V30toV23 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23
Imports V421toV30 = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V421toV30
Namespace V421toV23.UserAuth
    Public Class CUser
#Region " Public Methods "
        ''' <summary>
        ''' [   ]CUserInfoCollection
        ''' </summary>
        ''' <param name="sourceList">変換元List</param>
        ''' <returns>変換されたオブジェクト</returns>
        Public Shared Function CreateCollection(ByVal sourceList As V421.Device.UserAuth.CUserInfoCollection) As V23.Device.UserAuth.CUserInfoCollection
            ' The intermediate V30 collection lives only for this call. Whatever it holds after
            ' the first stage is exactly what the V30toV23 stage receives.
            Dim reList As V30.Device.UserAuth.CUserInfoCollection = V421toV30.UserAuth.CUser.CreateCollection(sourceList)

            CreateCollection = V30toV23.UserAuth.CUser.CreateCollection(reList)
        End Function

        ''' <summary>
        ''' [   ]CUserInfoCollection MoveCollection関数
        ''' </summary>
        ''' <param name="sourceList">変換元List</param>
        ''' <param name="destList">変換先List</param>
        ''' <param name="intStartIndex">変換開始位置</param>
        ''' <returns>変換数</returns>
        Public Shared Function MoveCollection(ByVal sourceList As V421.Device.UserAuth.CUserInfoCollection, ByRef destList As V23.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' The first stage converts the whole source list, ignoring intStartIndex.
            Dim reList As V30.Device.UserAuth.CUserInfoCollection = V421toV30.UserAuth.CUser.CreateCollection(sourceList)

            ' intStartIndex and destList go only to the second stage, so the start position refers
            ' to the intermediate V30 list, which lines up with the source only if the first stage
            ' keeps item order and count. destList is ByRef, so a replacement made by that stage
            ' can reach the caller.
            MoveCollection = V30toV23.UserAuth.CUser.MoveCollection(reList, destList, intStartIndex)
        End Function

        '--------------------------------------------------------------
        ' 利用者情報ユーザーテキストの変換
        '--------------------------------------------------------------
        ''' <summary>
        ''' 利用者情報ユーザーテキストの変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先 ※Nothingを指定してください。</param>
        ''' <returns>変換先オブジェクト</returns>
        Public Shared Function ConvertItem(ByVal source As V421.Device.UserAuth.CUserInfo, ByVal dest As V23.Device.UserAuth.CUserInfo) As V23.Device.UserAuth.CUserInfo
            ' Passing Nothing keeps the first stage from writing into any caller object. The V30
            ' item is always new to this call from the caller's point of view.
            Dim reStr As V30.Device.UserAuth.CUserInfo = V421toV30.UserAuth.CUser.ConvertItem(source, Nothing)

            ' dest is ByVal, so if the second stage creates a new object, the caller gets it only
            ' from the return value, never through its own variable.
            ConvertItem = V30toV23.UserAuth.CUser.ConvertItem(reStr, dest)
        End Function

        ''' <summary>
        ''' [CAuthUserSetting]
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先 ※Nothingを指定してください。</param>
        ''' <returns>変換先オブジェクト</returns>
        Public Shared Function ConvertAuthUserSetting(ByVal source As V421.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As V23.Device.UserAuth.Parameter.CAuthUserSetting) As V23.Device.UserAuth.Parameter.CAuthUserSetting
            ' The auth-user setting goes through the same two stages. Only the V23 dest is the
            ' caller's, and it is passed on by reference.
            Dim reStr As V30.Device.UserAuth.Parameter.CAuthUserSetting = V421toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)

            ConvertAuthUserSetting = V30toV23.UserAuth.CUser.ConvertAuthUserSetting(reStr, dest)
        End Function

        ''' <summary>
        ''' [CTypeCounter]
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先 ※Nothingを指定してください。</param>
        ''' <returns>変換先オブジェクト</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As V421.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As V23.Device.UserAuth.Parameter.CTypeCounter) As V23.Device.UserAuth.Parameter.CTypeCounter
            ' The type counter is converted through V30 just like the auth-user setting.
            Dim reStr As V30.Device.UserAuth.Parameter.CTypeCounter = V421toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing)

            ConvertTypeCounter = V30toV23.UserAuth.CUser.ConvertTypeCounter(reStr, dest)
        End Function

        ''' <summary>
        ''' [CSizeCounter]
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先 ※Nothingを指定してください。</param>
        ''' <returns>変換先オブジェクト</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As V421.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As V23.Device.UserAuth.Parameter.CSizeCounter) As V23.Device.UserAuth.Parameter.CSizeCounter
            ' The size counter is converted through V30 in the same way as the type counter.
            Dim reStr As V30.Device.UserAuth.Parameter.CSizeCounter = V421toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing)

            ConvertSizeCounter = V30toV23.UserAuth.CUser.ConvertSizeCounter(reStr, dest)
        End Function
#End Region
    End Class
End Namespace
