Namespace V20toV30.UserAuth
    Public Class CUser

#Region "U2U"

        ''' <summary>
        ''' Tạo mới một Collection
        ''' </summary>
        ''' <param name="sourceList">Collection nguồn</param>
        ''' <returns>Collection đích</returns>
        ''' <remarks>U2U</remarks>
        ''' <history> 
        ''' 	[Creat] 26/08/2008 Created
        ''' </history>
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection) As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
            ' The V30 converter takes only V23 collections, so the V20 list is first rebuilt as a
            ' V23 collection.
            Dim tempSource As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)
            ' This step resolves to the V23toV30 converter in the V4.DataConvertv5211 namespace, a
            ' different type from the one in v3.DataConvertV30.
            Return V4.DataConvertv5211.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(tempSource)
        End Function

        ''' <summary>
        ''' Move a collection from source to destination
        ''' </summary>
        ''' <param name="sourceList">Collection nguồn</param>
        ''' <param name="destList">Collection đích</param>
        ''' <param name="intStartIndex">Index số lượng</param>
        ''' <remarks>U2U</remarks>
        ''' <history> 
        ''' 	[Creat] 26/08/2008 Created
        ''' </history>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                                      ByRef destList As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, _
                                                ByVal intStartIndex As Integer) As Integer
            ' Even for a move, the first step is CreateCollection, so items reach destList only
            ' through the second call.
            Dim tempSource As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)
            ' destList stays ByRef through to the final step. The Integer result is passed back
            ' unchanged from V23toV30 MoveCollection.
            Return V4.DataConvertv5211.UnityToUnity.V23toV30.UserAuth.CUser.MoveCollection(tempSource, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Chuyển đổi từ một item sang item khác
        ''' </summary>
        ''' <param name="source">Item nguồn</param>
        ''' <param name="dest">Item đích</param>
        ''' <remarks>U2U</remarks>
        ''' <history> 
        ''' 	[Creat] 26/08/2008 Created
        ''' </history>
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CUserInfo, _
                                            ByVal dest As v3.DataObjectV30.Device.UserAuth.CUserInfo) As v3.DataObjectV30.Device.UserAuth.CUserInfo
            ' The first step receives Nothing as its target and so yields a separate V23 item.
            ' dest is kept for the last step.
            Dim tempSource As v2.DataObjectV23.Device.UserAuth.CUserInfo = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing)
            ' Because dest is ByVal, use the returned object. A replacement made by the final step
            ' is not seen through dest.
            Return V4.DataConvertv5211.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(tempSource, dest)
        End Function

        ''' <summary>
        ''' Chuyển đổi một danh sách
        ''' </summary>
        ''' <param name="source">Danh sách nguồn</param>
        ''' <param name="dest">Danh sách đích</param>
        ''' <remarks>U2U</remarks>
        ''' <history> 
        ''' 	[Creat] 26/08/2008 Created
        ''' </history>
        Public Shared Function ConvertAuthUserSetting(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
                                        ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting) As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
            ' Order matters here: V23toV30 accepts only V23 settings, so this conversion must run
            ' first.
            Dim tempSource As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)
            Return V4.DataConvertv5211.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(tempSource, dest)
        End Function

        ''' <summary>
        ''' Chuyển đổi một danh sách
        ''' </summary>
        ''' <param name="source">Danh sách nguồn</param>
        ''' <param name="dest">Danh sách đích</param>
        ''' <remarks>U2U</remarks>
        ''' <history> 
        ''' 	[Creat] 26/08/2008 Created
        ''' </history>
        Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                                                 ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            ' Type and size counters use the same V20 to V23 to V30 sequence as the other members.
            Dim tempSource As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
            Return V4.DataConvertv5211.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(tempSource, dest)
        End Function
        ''' <summary>
        ''' Chuyển đổi một danh sách
        ''' </summary>
        ''' <param name="source">Danh sách nguồn</param>
        ''' <param name="dest">Danh sách đích</param>
        ''' <remarks>U2U</remarks>
        ''' <history> 
        ''' 	[Creat] 26/08/2008 Created
        ''' </history>
        Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                                                    ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            Dim tempSource As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
            Return V4.DataConvertv5211.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(tempSource, dest)
        End Function
#End Region


    End Class
End Namespace
