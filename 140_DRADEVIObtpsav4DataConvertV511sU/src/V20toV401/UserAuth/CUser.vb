' Converts user information from the v2 model to V401: whole user collections, single user
' entries, and their authentication-user setting, type-counter and size-counter parameters. Each
' method makes one call to the method of the same name on the V20toV401 CUser converter of
' DataConvertV401 and returns that result unchanged, with no V23 or V30 intermediate.
' CreateCollection yields a new collection. MoveCollection targets a caller-supplied collection
' and start index and returns an index. The class keeps no state, so call order does not matter.
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v3.DataObjectV30


Namespace V20toV401.UserAuth
    Public Class CUser

        ''' <summary>
        ''' User情報コレクション作成
        ''' </summary>
        ''' <param name="sourceList">更新前項目</param>
        ''' <returns>更新後User</returns>
        ''' <remarks>変換後項目無しの場合はNothing</remarks>
        ''' <history>
        ''' No.    日付       Name   Comment
        ''' --------------------------------------------------------------------
        ''' 001    2011-01-05    PSA    CH21対応
        ''' </history>
        Public Overloads Shared Function CreateCollection(sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CUserInfoCollection
            ' No destination is involved. The converted collection is returned exactly as the
            ' converter gives it, Nothing included.
            Dim result As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CUserInfoCollection _
            = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.UserAuth.CUser.CreateCollection(sourceList)
            '戻り値
            Return result
        End Function


        ''' <summary>
        ''' Userコレクション情報移動
        ''' </summary>
        ''' <param name="sourceList">更新前</param>
        ''' <param name="destList">更新後Userコレクション</param>
        ''' <param name="intStartIndex">更新前コレクション開始番号</param>
        ''' <returns>更新後User最終インデックス</returns>
        ''' <history>
        ''' No.    日付       Name   Comment
        ''' --------------------------------------------------------------------
        ''' 001    2011-01-05    PSA    CH21対応
        ''' </history>
        Public Overloads Shared Function MoveCollection(sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' destList is ByRef, so a collection the converter assigns is visible to the caller.
            ' intStartIndex goes in by value, and the returned integer comes straight from the
            ' converter.
            Dim result As Integer _
            = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
            '戻り値
            Return result
        End Function


        ''' <summary>
        ''' User情報変換
        ''' </summary>
        ''' <param name="source">更新前項目</param>
        ''' <param name="dest">更新後User</param>
        ''' <returns>更新後User項目</returns>
        ''' <history>
        ''' No.    日付           Name   Comment
        ''' --------------------------------------------------------------------
        ''' 001    2011-01-05     PSA    CH21対応
        ''' </history>  
        Public Overloads Shared Function ConvertItem(source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CUserInfo
            ' dest is ByVal here, unlike in the parameter converters. Member changes the converter
            ' makes on the passed object are shared, but a new object assigned to dest would not
            ' reach the caller's variable, so callers should rely on the returned CUserInfo.
            Dim result As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CUserInfo _
            = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.UserAuth.CUser.ConvertItem(source, dest)
            '戻り値
            Return result
        End Function


        ''' <summary>
        ''' user authentication項目
        ''' </summary>
        ''' <param name="source">更新前</param>
        ''' <param name="dest">更新後項目</param>
        ''' <remarks>変換後項目無しの場合はNothing</remarks>
        ''' <history>        
        ''' No.    日付       Name   Comment 
        ''' --------------------------------------------------------------------
        ''' 001    2011-01-05   PSA    CH21対応
        ''' </history>
        Public Overloads Shared Function ConvertAuthUserSetting(source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting,
                                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CAuthUserSetting _
                                                ) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CAuthUserSetting
            ' Authentication-user settings go through ConvertAuthUserSetting. dest is ByRef, so an
            ' object the converter assigns reaches the caller as well as the return value.
            Dim result As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CAuthUserSetting _
            = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.UserAuth.CUser.ConvertAuthUserSetting(source, dest)
            '戻り値
            Return result
        End Function

        ''' <summary>
        ''' type counter項目
        ''' </summary>
        ''' <param name="source">更新前</param>
        ''' <param name="dest">更新後項目</param>
        ''' <remarks>変換後項目無しの場合はNothing</remarks>
        ''' <history>        
        ''' No.    日付       Name   Comment 
        ''' --------------------------------------------------------------------
        ''' 001    2011-01-05   PSA    CH21対応
        ''' </history> 
        Public Overloads Shared Function ConvertTypeCounter(source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter,
                                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounter _
                                                ) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounter
            ' Type counters follow the same pattern via ConvertTypeCounter. The result is not
            ' checked, so a Nothing from the converter passes through.
            Dim result As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounter _
            = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.UserAuth.CUser.ConvertTypeCounter(source, dest)
            '戻り値
            Return result
        End Function


        ''' <summary>
        ''' paper by size項目
        ''' </summary>
        ''' <param name="source">更新前</param>
        ''' <param name="dest">更新後項目</param>
        ''' <remarks>変換後項目無しの場合はNothing</remarks>
        ''' <history>        
        ''' No.    日付      Name   Comment 
        ''' --------------------------------------------------------------------
        ''' 001    2011-01-05   PSA    CH21対応
        ''' </history>
        Public Overloads Shared Function ConvertSizeCounter(source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter,
                                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CSizeCounter _
                                                ) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CSizeCounter
            ' Size counters go through ConvertSizeCounter, with dest forwarded ByRef and the
            ' result returned as is.
            Dim result As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CSizeCounter _
            = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.UserAuth.CUser.ConvertSizeCounter(source, dest)
            '戻り値
            Return result
        End Function

    End Class
End Namespace
