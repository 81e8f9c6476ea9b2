' Converts V2.3 user information into DataObjectV40 types: the CUserInfo collection, single
' entries, and the authentication user setting, type counter and size counter parameters. Each
' method forwards its arguments unchanged to the method of the same name on
' V4.DataConvertV40.UnityToUnity.V23toV40.UserAuth.CUser and returns the result. The class serves
' as step one for V23toV322.UserAuth.CUser, which calls CreateCollection, ConvertItem and the
' three parameter converters here, passing Nothing as the destination for all but
' CreateCollection. Its V40 output is then converted onward to V322.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Namespace V23toV40.UserAuth
''' <summary>アテスト設定</summary>
''' <remarks></remarks>
Public Class CUser
    '--<CollectionのCreate>-------------------------------------------------------------
    ''' <summary>Collectionのデータを生成</summary>
    ''' <param name="sourceList">元(コピー元)のリスト</param>
    ''' <returns>新しく作成したコレクション</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function CreateCollection(ByVal sourceList As CUserInfoCollection) _
                                                                As DataObjectV40.Device.UserAuth.CUserInfoCollection
        ' ##For V23 to V40##
        Dim objCollectionV40 As DataObjectV40.Device.UserAuth.CUserInfoCollection
        ' Builds a new V40 collection from the whole V2.3 list. V23toV322.UserAuth.CUser also uses
        ' this call on its MoveCollection path.
        objCollectionV40 = V4.DataConvertV40.UnityToUnity.V23toV40.UserAuth.CUser.CreateCollection(sourceList)

        Return objCollectionV40
    End Function

    ''' <summary>
    ''' Collectionのデータを移動
    ''' </summary>
    ''' <param name="sourceList">元(コピー元)のリスト</param>
    ''' <param name="destList">先(コピー先)のリスト</param>
    ''' <param name="intStartIndex">格納先コレクションの開始位置</param>
    ''' <returns>移動した数</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function MoveCollection(ByVal sourceList As CUserInfoCollection, _
                                         ByRef destList As DataObjectV40.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
        ' ##For V23 to V40##
        Dim intCount As Integer
        ' destList is ByRef and is passed on with intStartIndex. The count returned is the
        ' delegate's, not one computed here.
        intCount = V4.DataConvertV40.UnityToUnity.V23toV40.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
        Return intCount
    End Function
    '------------------------------------------------------------</CollectionのCreate>--
    '--<ConvertItem>-------------------------------------------------------------------
    ''' <summary>データ移行クラス(V2.3⇒V40用)</summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <param name="dest">変換先オブジェクト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As CUserInfo, _
                                                 ByVal dest As DataObjectV40.Device.UserAuth.CUserInfo) As DataObjectV40.Device.UserAuth.CUserInfo
        ' ##For V23 to V40##
        Dim objUserinfoV40 As DataObjectV40.Device.UserAuth.CUserInfo
        ' dest is ByVal, so a replacement object made by the delegate reaches the caller only
        ' through this return value. When dest is Nothing, as the V322 path passes it, the result
        ' depends entirely on the delegate.
        objUserinfoV40 = V4.DataConvertV40.UnityToUnity.V23toV40.UserAuth.CUser.ConvertItem(source, dest)
        Return objUserinfoV40
    End Function
    '------------------------------------------------------------------</ConvertItem>--
    '--<Paramter Converter>------------------------------------------------------------
    Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As V2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                            ByRef dest As DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting) _
                                                                As DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting

        ' ##For V23 to V40##
        Dim objAUSV40 As DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting
        ' The caller's dest, which is Nothing when called from the V322 path, goes to the delegate
        ' by reference. The V40 setting it returns is the result.
        objAUSV40 = V4.DataConvertV40.UnityToUnity.V23toV40.UserAuth.CUser.ConvertAuthUserSetting(source, dest)
        Return objAUSV40
    End Function
    ''' <summary>
    ''' Has the same signature shape as the user-setting converter above, and is forwarded the same
    ''' way for the type counter.
    ''' </summary>
    Public Overloads Shared Function ConvertTypeCounter(ByVal source As V2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
                                                        ByRef dest As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter) _
                                                                As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter

        ' ##For V23 to V40##
        Dim objTypeCounterV40 As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter
        ' The V40 type counter returned here becomes the input to the V40-to-V322 step when called
        ' through V23toV322.
        objTypeCounterV40 = V4.DataConvertV40.UnityToUnity.V23toV40.UserAuth.CUser.ConvertTypeCounter(source, dest)
        Return objTypeCounterV40
    End Function

    ''' <summary>
    ''' Size counter conversion, forwarded the same way with dest passed by reference.
    ''' </summary>
    Public Overloads Shared Function ConvertSizeCounter(ByVal source As V2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
                                                        ByRef dest As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter) _
                                                                As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter
        ' ##For V23 to V40##
        Dim objSizeCounterV40 As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter
        ' The V40 size counter returned is whatever the delegate produces for this source and
        ' dest.
        objSizeCounterV40 = V4.DataConvertV40.UnityToUnity.V23toV40.UserAuth.CUser.ConvertSizeCounter(source, dest)
        Return objSizeCounterV40
    End Function
End Class
End Namespace
