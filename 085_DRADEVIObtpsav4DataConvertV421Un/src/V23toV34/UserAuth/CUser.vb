' Converts V23 user data to V34 by passing it first through the V23toV30 CUser converter and then
' the V30toV34 one. CreateCollection returns a new V34 user collection, and ConvertItem handles
' one user entry. The auth-user-setting, type-counter and size-counter methods convert those
' parameters the same way. MoveCollection first builds a whole V30 collection from the source,
' then lets the V30toV34 stage place it into the caller's existing list from a start index, and
' returns that stage's count. Nothing is cached between calls.
Namespace V23toV34.UserAuth
  Public Class CUser

    ''' <summary>
    ''' 指定されたCUserInfoCollectionオブジェクトをもとに、新しい CUserInfoCollectionオブジェクトを作成する。
    ''' </summary>
    ''' <param name="sourceList">移送元CUserInfoCollectionオブジェクト</param>
    ''' <returns>作成されたCUserInfoCollectionオブジェクト</returns>
    Public Overloads Shared Function CreateCollection(ByVal sourceList As V2.DataObjectV23.Device.UserAuth.CUserInfoCollection) As V4.DataObjectV34.Device.UserAuth.CUserInfoCollection
      '２段階変換
      'v2 -> v30
      Dim coll30 As V3.DataObjectV30.Device.UserAuth.CUserInfoCollection
      ' The V30 collection exists only for this call: it is created from sourceList and becomes
      ' the input of the V30toV34 CreateCollection.
      coll30 = V4.DataConvertV421.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
      'v30 -> v34
      Return V4.DataConvertV421.UnityToUnity.V30toV34.UserAuth.CUser.CreateCollection(coll30)


    End Function

    ''' <summary>
    ''' 移送元にあるオブジェクトを移送先で置換する（オブジェクトがない場合は追加する）
    ''' </summary>
    ''' <param name="sourceList">移送元オブジェクト</param>
    ''' <param name="destList"> [OUT]移送先オブジェクト</param>
    ''' <param name="intStartIndex">開始インデックス（既定値:0）</param>
    ''' <returns>移送されたアイテム数</returns>
    Public Overloads Shared Function MoveCollection(ByVal sourceList As V2.DataObjectV23.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As V4.DataObjectV34.Device.UserAuth.CUserInfoCollection, _
                                                        ByVal intStartIndex As Integer) _
                                                        As Integer
      '２段階変換
      'v2 -> v30
      Dim coll30 As V3.DataObjectV30.Device.UserAuth.CUserInfoCollection
      ' A full V30 collection is created even for a move, since the first stage has no V30
      ' destination list; only the V30toV34 step touches destList.
      coll30 = V4.DataConvertV421.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
      'v30 -> v34
      Dim lv_ret As Integer = V4.DataConvertV421.UnityToUnity.V30toV34.UserAuth.CUser.MoveCollection(coll30, destList, intStartIndex)
      ' Returned unchanged from the V30toV34 MoveCollection, which received destList and
      ' intStartIndex as given.
      Return lv_ret
    End Function

    ''' <summary>
    ''' dest is taken ByVal, so a new object returned by the second stage reaches the caller only
    ''' through the return value.
    ''' </summary>
    Public Overloads Shared Function ConvertItem(ByVal source As V2.DataObjectV23.Device.UserAuth.CUserInfo, _
                                                 ByVal dest As V4.DataObjectV34.Device.UserAuth.CUserInfo) _
                                                        As V4.DataObjectV34.Device.UserAuth.CUserInfo

      'v2 -> v30
      Dim coll30 As V3.DataObjectV30.Device.UserAuth.CUserInfo
      ' Nothing is passed as the V30 target. The user entry the first stage returns is what the
      ' second stage converts, together with dest.
      coll30 = V4.DataConvertV421.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, Nothing)
      'v30 -> v34
      Return V4.DataConvertV421.UnityToUnity.V30toV34.UserAuth.CUser.ConvertItem(coll30, dest)

    End Function

    Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As V2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As V4.DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting) _
                                                        As V4.DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting
      ' This is a same-type CType, so p_src refers to the same object as source.
      Dim p_src As V2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = CType(source, V2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting)
      Dim p_dst As V3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
      '下位→V30
      p_dst = V4.DataConvertV421.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(p_src, p_dst)
      'V30→V34
      Return V4.DataConvertV421.UnityToUnity.V30toV34.UserAuth.CUser.ConvertAuthUserSetting(p_dst, dest)
    End Function

    ''' <summary>
    ''' Type-counter counterpart of ConvertAuthUserSetting. The V30 intermediate starts as Nothing,
    ''' and dest is passed on unchanged to the second stage.
    ''' </summary>
    Public Overloads Shared Function ConvertTypeCounter(ByVal source As V2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
                                                         ByRef dest As V4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter) _
                                                        As V4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter
      Dim p_src As V2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = CType(source, V2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter)
      Dim p_dst As V3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
      '下位→V30
      p_dst = V4.DataConvertV421.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(p_src, p_dst)
      'V30→V34
      Return V4.DataConvertV421.UnityToUnity.V30toV34.UserAuth.CUser.ConvertTypeCounter(p_dst, dest)

    End Function

    ''' <summary>
    ''' Size-counter version with the same two-stage order. The V30toV34 stage accepts only the V30
    ''' type, so the V23toV30 call has to come first.
    ''' </summary>
    Public Overloads Shared Function ConvertSizeCounter(ByVal source As V2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
                                                        ByRef dest As V4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter) _
                                                        As V4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter
      Dim p_src As V2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = CType(source, V2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter)
      Dim p_dst As V3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
      '下位→V30
      p_dst = V4.DataConvertV421.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(p_src, p_dst)
      'V30→V34
      Return V4.DataConvertV421.UnityToUnity.V30toV34.UserAuth.CUser.ConvertSizeCounter(p_dst, dest)
    End Function
  End Class
End Namespace
