' Converts V2.0 user-authentication data objects to their V3.0 counterparts by chaining two
' existing converters. Each shared method first turns the V2.0 input into a V2.3 object with the
' V20toV23 UserAuth converter. It then hands that object to the V23toV30 converter of the v4
' DataConvertV34 library and returns that converter's result. The class holds no state, so calls
' do not depend on each other. The order is fixed by the types: the V2.3-to-V3.0 converter only
' accepts V2.3 objects. Collections, single user entries and the nested auth user setting, type
' counter and size counter parameters all follow this two-hop path.
Namespace V20toV30.UserAuth
Public Class CUser

#Region "Public Method"
    ''' <summary>
    ''' V2.0コレクションからV3.0へ変換する
    ''' </summary>
    ''' <param name="sourceList">V2.0コレクション</param>
    ''' <returns>V3.0コレクション</returns>
    Public Overloads Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection) As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
        ' Builds a new V3.0 collection from the V2.0 one; the V2.3 collection is only a temporary
        ' and is never returned.
        Dim destV30 As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
        Dim destV23 As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection

        destV23 = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)

        destV30 = v4.DataConvertV34.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(destV23)

        Return destV30
    End Function
    ''' <summary>
    ''' V2.0コレクションからV3.0へデータをコピーする
    ''' </summary>
    ''' <param name="sourceList">V2.0コレクション</param>
    ''' <param name="destList">V3.0コレクション</param>
    ''' <param name="intStartIndex">コピー先のstartIndex</param>
    ''' <returns>コピー先indexの終了</returns>
    Public Overloads Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                                                    ByRef destList As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, _
                                                    ByVal intStartIndex As Integer) As Integer
        ' Unlike CreateCollection, this writes the V3.0 side into the caller's existing destList
        ' from intStartIndex on. destList is declared ByRef and forwarded to the final converter,
        ' so if that converter assigns a new collection, the caller sees it.
        Dim destList23 As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection
        Dim intReturn As Integer

        destList23 = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)

        ' The index returned comes unchanged from the V23toV30 MoveCollection; by its summary it
        ' marks where the copied range in destList ends.
        intReturn = v4.DataConvertV34.UnityToUnity.V23toV30.UserAuth.CUser.MoveCollection(destList23, destList, intStartIndex)

        Return intReturn
    End Function
    ''' <summary>
    ''' V2.0データオブジェクトからV3.0へデータをコピーする
    ''' </summary>
    ''' <param name="source">V2.0データオブジェクト</param>
    ''' <param name="dest">V3.0データオブジェクト</param>
    Public Overloads Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CUserInfo, _
                                                 ByVal dest As v3.DataObjectV30.Device.UserAuth.CUserInfo) _
                                                 As v3.DataObjectV30.Device.UserAuth.CUserInfo

        Dim destV30 As v3.DataObjectV30.Device.UserAuth.CUserInfo
        Dim destV23 As v2.DataObjectV23.Device.UserAuth.CUserInfo

        ' Nothing is passed as the V2.3 destination, so the intermediate object comes only from
        ' this call's return value.
        destV23 = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing)

        ' Here dest is ByVal, unlike in the parameter methods below, so if the final converter
        ' replaces dest instead of filling it, the caller only gets the new object through the
        ' return value.
        destV30 = v4.DataConvertV34.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(destV23, dest)

        Return destV30

    End Function
    ''' <summary>
    ''' V2.0データオブジェクトからV3.0へデータをコピーする
    ''' </summary>
    ''' <param name="source">V2.0データオブジェクト</param>
    ''' <param name="dest">V3.0データオブジェクト</param>
    Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                 ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting) _
                                                 As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting

        ' The auth user setting parameter takes the same two hops as ConvertItem; the ByRef dest
        ' goes only to the V23toV30 step.
        Dim destV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
        Dim destV23 As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting

        destV23 = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)

        destV30 = v4.DataConvertV34.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(destV23, dest)

        Return destV30

    End Function
    ''' <summary>
    ''' V2.0データオブジェクトからV3.0へデータをコピーする
    ''' </summary>
    ''' <param name="source">V2.0データオブジェクト</param>
    ''' <param name="dest">V3.0データオブジェクト</param>
    Public Overloads Shared Function ConvertTypeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                                                 ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) _
                                                 As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter

        ' The type counter parameter is converted the same way: V2.3 first with no destination,
        ' then V3.0 with the caller's dest.
        Dim destV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
        Dim destV23 As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter

        destV23 = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing)

        destV30 = v4.DataConvertV34.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(destV23, dest)

        Return destV30

    End Function
    ''' <summary>
    ''' V2.0データオブジェクトからV3.0へデータをコピーする
    ''' </summary>
    ''' <param name="source">V2.0データオブジェクト</param>
    ''' <param name="dest">V3.0データオブジェクト</param>
    Public Overloads Shared Function ConvertSizeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                                                        ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) _
                                                        As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter

        ' The size counter follows the same path, and the result is the V23toV30 converter's
        ' return value passed back as is.
        Dim destV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
        Dim destV23 As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter

        destV23 = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing)

        destV30 = v4.DataConvertV34.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(destV23, dest)

        Return destV30

    End Function

#End Region
End Class
End Namespace
