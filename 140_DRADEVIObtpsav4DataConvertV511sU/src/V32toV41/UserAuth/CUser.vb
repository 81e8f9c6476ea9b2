' Converts V32 user-information records and their auth-user setting and counter objects to the V41
' form. Each public method forwards its arguments unchanged to the same-named method of
' DataConvertV41.UnityToUnity.V32toV41.UserAuth.CUser and returns its result. Collections are
' either created anew with CreateCollection or merged into an existing destination from a start
' index with MoveCollection, which returns the number of entries processed. The single-object
' converters serve both paths or stand alone, and no state is kept between calls.
Imports com_v2 = DRADEVIO.bt.psa.v3.DataObjectV32.Device
Imports com_v5 = DRADEVIO.bt.psa.v4.DataObjectV41.Device

Namespace V32toV41.UserAuth
    Public Class CUser
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     CUserInfoクラスコレクションの作成
        ''' </summary>
        ''' <param name="sourceList">コピー元リスト</param>
        ''' <returns>
        '''     not Nothing:作成したコレクション
        '''     Nothing:作成失敗
        ''' </returns>
        ''' <remarks></remarks>
        ''' <history>
        '''     2011/06/09  Create
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Shared Function CreateCollection(ByVal sourceList As com_v2.UserAuth.CUserInfoCollection) As com_v5.UserAuth.CUserInfoCollection
            ' Builds a separate V41 user collection. The source list is only read here, and no
            ' validation happens before the call.
            Dim wList As com_v5.UserAuth.CUserInfoCollection = DataConvertV41.UnityToUnity.V32toV41.UserAuth.CUser.CreateCollection(sourceList)

            Return wList
        End Function
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     CUserInfoクラスコレクションの同期を取る
        ''' </summary>
        ''' <param name="sourceList">同期元リスト</param>
        ''' <param name="destList">同期先リスト</param>
        ''' <returns>処理したオブジェクト数</returns>
        ''' <remarks></remarks>
        ''' <history>
        '''     2011/06/09  Create
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Shared Function MoveCollection(ByVal sourceList As com_v2.UserAuth.CUserInfoCollection, _
                                              ByRef destList As com_v5.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            ' Synchronises into an existing list rather than creating one. The returned integer is
            ' the callee's processed count, passed back without change, and intStartIndex is
            ' forwarded as given.
            Dim wCount As Integer = DataConvertV41.UnityToUnity.V32toV41.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)

            Return wCount
        End Function
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     CUserInfoクラスの値をコピーする
        ''' </summary>
        ''' <param name="source">コピー元オブジェクト</param>
        ''' <param name="dest">コピー先オブジェクト</param>
        ''' <returns>dest</returns>
        ''' <remarks></remarks>
        ''' <history>
        '''     2011/06/09  Create
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As com_v2.UserAuth.CUserInfo, _
                                           ByVal dest As com_v5.UserAuth.CUserInfo) As com_v5.UserAuth.CUserInfo

            ' dest is taken ByVal, so if Nothing is passed in and the callee creates a new object,
            ' only the return value holds it; the caller's variable stays Nothing.
            Dim wObj As com_v5.UserAuth.CUserInfo = DataConvertV41.UnityToUnity.V32toV41.UserAuth.CUser.ConvertItem(source, dest)

            Return wObj
        End Function
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     CAuthUserSettingクラスの値をコピーする
        ''' </summary>
        ''' <param name="source">コピー元オブジェクト</param>
        ''' <param name="dest">コピー先オブジェクト</param>
        ''' <returns>dest</returns>
        ''' <remarks></remarks>
        ''' <history>
        '''     2011/06/09  Create
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertAuthUserSetting(ByVal source As com_v2.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As com_v5.UserAuth.Parameter.CAuthUserSetting) As com_v5.UserAuth.Parameter.CAuthUserSetting

            ' Converts the per-user authentication settings. dest is ByRef, so an object the
            ' callee assigns to it would replace the caller's reference.
            Dim wObj As com_v5.UserAuth.Parameter.CAuthUserSetting = DataConvertV41.UnityToUnity.V32toV41.UserAuth.CUser.ConvertAuthUserSetting(source, dest)

            Return wObj

        End Function
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     CTypeCounterクラスの値をコピーする
        ''' </summary>
        ''' <param name="source">コピー元オブジェクト</param>
        ''' <param name="dest">コピー先オブジェクト</param>
        ''' <returns>dest</returns>
        ''' <remarks></remarks>
        ''' <history>
        '''     2011/06/09  Create
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertTypeCounter(ByVal source As com_v2.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As com_v5.UserAuth.Parameter.CTypeCounter) As com_v5.UserAuth.Parameter.CTypeCounter

            ' This has the same signature as CTrack.ConvertTypeCounter, but the call goes to the
            ' CUser converter, so counters of user records should come through this class.
            Dim wObj As com_v5.UserAuth.Parameter.CTypeCounter = DataConvertV41.UnityToUnity.V32toV41.UserAuth.CUser.ConvertTypeCounter(source, dest)

            Return wObj

        End Function
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     CSizeCounterクラスの値をコピーする
        ''' </summary>
        ''' <param name="source">コピー元オブジェクト</param>
        ''' <param name="dest">コピー先オブジェクト</param>
        ''' <returns>dest</returns>
        ''' <remarks></remarks>
        ''' <history>
        '''     2011/06/09  Create
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertSizeCounter(ByVal source As com_v2.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As com_v5.UserAuth.Parameter.CSizeCounter) As com_v5.UserAuth.Parameter.CSizeCounter

            ' This size-counter conversion for user records is routed to the CUser converter. As
            ' with the other ByRef converters, use the returned object.
            Dim wObj As com_v5.UserAuth.Parameter.CSizeCounter = DataConvertV41.UnityToUnity.V32toV41.UserAuth.CUser.ConvertSizeCounter(source, dest)

            Return wObj

        End Function

    End Class
End Namespace
