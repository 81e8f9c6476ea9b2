' Converts V2.3 user information into V3.2 types: the CUserInfo collection, single entries, and
' the authentication user setting, type counter and size counter parameters. Each method hands its
' arguments unchanged to the method of the same name on
' V3.DataConvertV32.UnityToUnity.V23toV32.UserAuth.CUser, returns that result and holds no state.
' CreateCollection yields a new V3.2 collection. MoveCollection instead writes into a destination
' collection the caller supplies, starting at a given index, and returns a count.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Namespace V23toV32.UserAuth
''' <summary>ユーザー設定</summary>
''' <remarks></remarks>
Public Class CUser
    '--<CollectionのCreate>-------------------------------------------------------------
    ''' <summary>Collectionのデータを生成</summary>
    ''' <param name="sourceList">元(コピー元)のリスト</param>
    ''' <returns>新しく作成したコレクション</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function CreateCollection(ByVal sourceList As CUserInfoCollection) _
                                                                As V3.DataObjectV32.Device.UserAuth.CUserInfoCollection
        ' ##For V23 to V3.2##
        Dim objCollectionV32 As V3.DataObjectV32.Device.UserAuth.CUserInfoCollection
        ' Builds a new V3.2 collection from the whole V2.3 user list in one delegated call.
        objCollectionV32 = V3.DataConvertV32.UnityToUnity.V23toV32.UserAuth.CUser.CreateCollection(sourceList)

        Return objCollectionV32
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
                                         ByRef destList As V3.DataObjectV32.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
        ' ##For V23 to V3.2##
        Dim intCount As Integer
        ' destList is ByRef and reaches the delegate together with intStartIndex. The count
        ' returned is the delegate's, not one computed here.
        intCount = V3.DataConvertV32.UnityToUnity.V23toV32.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
        Return intCount
    End Function
    '------------------------------------------------------------</CollectionのCreate>--
    '--<ConvertItem>-------------------------------------------------------------------
    ''' <summary>データ移行クラス(V2.3⇒V3.2用)</summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <param name="dest">変換先オブジェクト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As CUserInfo, _
                                                 ByVal dest As V3.DataObjectV32.Device.UserAuth.CUserInfo) As V3.DataObjectV32.Device.UserAuth.CUserInfo
        ' ##For V23 to V3.2##
        Dim objUserinfoV32 As V3.DataObjectV32.Device.UserAuth.CUserInfo
        ' dest is ByVal, so any replacement object the delegate creates reaches the caller only
        ' through this return value.
        objUserinfoV32 = V3.DataConvertV32.UnityToUnity.V23toV32.UserAuth.CUser.ConvertItem(source, dest)
        Return objUserinfoV32
    End Function
    '------------------------------------------------------------------</ConvertItem>--
    '--<Paramter Converter>------------------------------------------------------------
    Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As V2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                            ByRef dest As V3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting) _
                                                                As V3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting
        ' ##For V23 to V3.2##
        Dim objAUSV32 As V3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting
        ' Authentication user setting: the caller's dest is passed on by reference, and the
        ' delegate's result is returned unchanged.
        objAUSV32 = V3.DataConvertV32.UnityToUnity.V23toV32.UserAuth.CUser.ConvertAuthUserSetting(source, dest)
        Return objAUSV32
    End Function

    ''' <summary>
    ''' Has the same name and parameter shape as ConvertTypeCounter in V23toV32.UserAuth.CTrack, but
    ''' forwards to the CUser delegate.
    ''' </summary>
    Public Overloads Shared Function ConvertTypeCounter(ByVal source As V2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
                                                        ByRef dest As V3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter) _
                                                                As V3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter
        ' ##For V23 to V3.2##
        Dim objTypeCounterV32 As V3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter
        ' The converted type counter is exactly what the delegate returns for this source and
        ' dest.
        objTypeCounterV32 = V3.DataConvertV32.UnityToUnity.V23toV32.UserAuth.CUser.ConvertTypeCounter(source, dest)
        Return objTypeCounterV32
    End Function

    ''' <summary>
    ''' Has the same name and parameter shape as ConvertSizeCounter in V23toV32.UserAuth.CTrack, but
    ''' forwards to the CUser delegate.
    ''' </summary>
    Public Overloads Shared Function ConvertSizeCounter(ByVal source As V2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
                                                        ByRef dest As V3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter) _
                                                                As V3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter
        ' ##For V23 to V3.2##
        Dim objSizeCounterV32 As V3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter
        ' The converted size counter is exactly what the delegate returns for this source and
        ' dest.
        objSizeCounterV32 = V3.DataConvertV32.UnityToUnity.V23toV32.UserAuth.CUser.ConvertSizeCounter(source, dest)
        Return objSizeCounterV32
    End Function
End Class
End Namespace
