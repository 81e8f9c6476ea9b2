' Converts user data from the v2.3 object model to v4.22, covering user collections, single users,
' authenticated user settings and the type and size counters. Every method chains two converters:
' V23toV30 turns the input into v3.0 objects, and V30toV422 turns those into the v4.22 result that
' is returned. Intermediate v3.0 objects are made per call and dropped afterwards.
Imports DRADEVIO.bt.psa.v4.DataObjectV422
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v2.DataObjectV23

Namespace V23toV422.UserAuth
Public Class CUser

#Region "CreateCollection"
    ''' <summary>
    ''' The v3.0 collection from the first stage is the only input of the v4.22 stage.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection) As v4.DataObjectV422.Device.UserAuth.CUserInfoCollection
        Dim result As v4.DataObjectV422.Device.UserAuth.CUserInfoCollection = Nothing
        '既存の部品を使ってコレクションを作成
        result = v4.DataConvertV422.UnityToUnity.V30toV422.UserAuth.CUser.CreateCollection(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList))

        Return result
    End Function
#End Region

#Region "MoveCollection"
    ''' <summary>
    ''' Builds a complete intermediate v3.0 collection, then lets the v4.22 stage copy it into
    ''' destList from intStartIndex and returns the end position it reports.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByRef destList As v4.DataObjectV422.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
        Dim intEndIndex As Integer = 0

        '既存の部品を使ってコレクションを作成
        intEndIndex = v4.DataConvertV422.UnityToUnity.V30toV422.UserAuth.CUser.MoveCollection(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList), destList, intStartIndex)

        Return intEndIndex
    End Function
#End Region

#Region "ConvertItem"
    ''' <summary>
    ''' dest is ByVal, so reassigning it does not reach the caller; use the returned item. Nothing
    ''' is passed as the v3.0 target in the first stage.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CUserInfo, _
                                       ByVal dest As v4.DataObjectV422.Device.UserAuth.CUserInfo) As v4.DataObjectV422.Device.UserAuth.CUserInfo
        '既存の部品を使ってデータ型を変換
        dest = v4.DataConvertV422.UnityToUnity.V30toV422.UserAuth.CUser.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, Nothing), dest)

        Return dest
    End Function
#End Region

#Region "ConvertAuthUserSetting"
    ''' <summary>
    ''' Authenticated user settings take the same two-stage path; the ByRef dest ends up referring
    ''' to the returned object.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                ByRef dest As v4.DataObjectV422.Device.UserAuth.Parameter.CAuthUserSetting) As v4.DataObjectV422.Device.UserAuth.Parameter.CAuthUserSetting
        '既存の部品を使ってデータ型を変換
        dest = v4.DataConvertV422.UnityToUnity.V30toV422.UserAuth.CUser.ConvertAuthUserSetting(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), dest)

        Return dest
    End Function
#End Region

#Region "ConvertTypeCounter"
    ''' <summary>
    ''' Same pattern for the type counter; the v3.0 stage receives Nothing as its target.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
                                               ByRef dest As v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounter
        '既存の部品を使ってデータ型を変換
        dest = v4.DataConvertV422.UnityToUnity.V30toV422.UserAuth.CUser.ConvertTypeCounter(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), dest)

        Return dest
    End Function
#End Region

#Region "ConvertSizeCounter"
    ''' <summary>
    ''' Size counters follow the same path, and the caller's dest is updated to the returned v4.22
    ''' object.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
                                               ByRef dest As v4.DataObjectV422.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV422.Device.UserAuth.Parameter.CSizeCounter
        '既存の部品を使ってデータ型を変換
        dest = v4.DataConvertV422.UnityToUnity.V30toV422.UserAuth.CUser.ConvertSizeCounter(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), dest)

        Return dest
    End Function
#End Region

End Class

End Namespace
