Option Strict Off
Option Explicit On
Imports CollectionBase = System.Collections.CollectionBase
Imports System.Collections

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V23toV612.UserAuth
''' <summary>
''' Converts user-authentication user data from V23 to V612 through the V30 model. The V23-to-V30
''' step takes no CAppOption, so oAppOption reaches only the V30-to-V612 step.
''' </summary>
Public Class CUser

    ''' <summary>
    ''' CollectionBase を変換し、変換した値で新しい変換後の List を作成する
    ''' </summary>
    ''' <param name="sourceList">変換元のコレクション</param>
    ''' <returns>作成した List</returns>
    ''' <remarks>
    ''' sourceList が Nothing の場合、Nothing を返す
    ''' コレクションの中身が空の場合、空のリストを返す
    ''' 変換できないデータ型があった場合例外をスローする
    ''' </remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV23.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As DataObjectV612.Device.UserAuth.CUserInfoCollection
        ' Because the first step ignores oAppOption, any option-dependent result is decided only
        ' when the V30 list is converted to V612. No Nothing check is made here, so Nothing or
        ' empty input is handled by the two called converters.
        Dim middleList As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)

        Return v4.DataConvertV612.UnityToUnity.V30toV612.UserAuth.CUser.CreateCollection(middleList, oAppOption)
    End Function

    ''' <summary>
    ''' CollectionBase を変換し、変換した値を以前の List へコピーを行う(プロパティの値を上書きする)
    ''' </summary>
    ''' <param name="sourceList">変換元のコレクション</param>
    ''' <param name="destList">変換先のコレクション</param>
    ''' <param name="intStartIndex">設定開始位置(省略可)</param>
    ''' <returns>コピー数</returns>
    ''' <remarks>
    ''' 引数のチェックは行わない<br/>
    ''' コレクションの中身が空の場合、空のコレクションを変換後のコレクションに追加する<br/>
    ''' コレクションの中身に変換できないデータ型があった場合例外をスローする<br/>
    ''' コピー数が負の場合はコピーエラー
    ''' </remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV23.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV612.Device.UserAuth.CUserInfoCollection, _
                                          Optional ByVal intStartIndex As Integer = 0, Optional ByVal oAppOption As CAppOption = Nothing) As Integer
        ' The intermediate list is always created fresh with CreateCollection. intStartIndex and
        ' destList apply only to the second step, whose copy count is returned unchanged,
        ' including a negative error count.
        Dim middleList As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
        ' oAppOption defaults to Nothing and is passed on as is.
        Return v4.DataConvertV612.UnityToUnity.V30toV612.UserAuth.CUser.MoveCollection(middleList, destList, intStartIndex, oAppOption)
    End Function

    ''' <summary>
    ''' CUserInfo から CUserInfo へ値をコピーする
    ''' </summary>
    ''' <param name="source">コピー元のコレクション</param>
    ''' <param name="dest">コピー先のコレクション</param>
    ''' <returns>コピー先のコレクション</returns>
    ''' <remarks>
    ''' null が補正された部分は null(Nothing)に対応する型のデフォルト値となる<br/>
    ''' APIの場合は形式が合わない場合、その項目に対して API 側で定義されているデフォルトのデータを設定する<br/>
    ''' </remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV23.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV612.Device.UserAuth.CUserInfo, Optional ByVal oAppOption As CAppOption = Nothing) As DataObjectV612.Device.UserAuth.CUserInfo
        ' dest is ByVal, so the caller keeps its own reference. Rely on the return value for the
        ' converted item.
        Dim middleItem As v3.DataObjectV30.Device.UserAuth.CUserInfo = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, Nothing)

        Return v4.DataConvertV612.UnityToUnity.V30toV612.UserAuth.CUser.ConvertItem(middleItem, dest, oAppOption)
    End Function

    ''' <summary>
    ''' CAuthUserSetting から CAuthUserSetting へ値をコピーする
    ''' </summary>
    ''' <param name="source">コピー元のコレクション</param>
    ''' <param name="dest">コピー先のコレクション</param>
    ''' <returns>コピー先のコレクション</returns>
    ''' <remarks>
    ''' null が補正された部分は null(Nothing)に対応する型のデフォルト値となる<br/>
    ''' APIの場合は形式が合わない場合、その項目に対して API 側で定義されているデフォルトのデータを設定する<br/>
    ''' </remarks>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CAuthUserSetting, Optional ByVal oAppOption As CAppOption = Nothing) As DataObjectV612.Device.UserAuth.Parameter.CAuthUserSetting
        ' dest is ByRef and handed to the second step, so a replacement made there reaches the
        ' caller.
        Dim middle As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)
        Return v4.DataConvertV612.UnityToUnity.V30toV612.UserAuth.CUser.ConvertAuthUserSetting(middle, dest, oAppOption)
    End Function

    ''' <summary>
    ''' CTypeCounter から CTypeCounter へ値をコピーする
    ''' </summary>
    ''' <param name="source">コピー元のコレクション</param>
    ''' <param name="dest">コピー先のコレクション</param>
    ''' <returns>コピー先のコレクション</returns>
    ''' <remarks>
    ''' null が補正された部分は null(Nothing)に対応する型のデフォルト値となる<br/>
    ''' APIの場合は形式が合わない場合、その項目に対して API 側で定義されているデフォルトのデータを設定する<br/>
    ''' </remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV612.Device.UserAuth.Parameter.CTypeCounter
        ' Neither step of the counter conversions takes a CAppOption.
        Dim middle As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
        Return v4.DataConvertV612.UnityToUnity.V30toV612.UserAuth.CUser.ConvertTypeCounter(middle, dest)
    End Function

    ''' <summary>
    ''' CSizeCounter から CSizeCounter へ値をコピーする
    ''' </summary>
    ''' <param name="source">コピー元のコレクション</param>
    ''' <param name="dest">コピー先のコレクション</param>
    ''' <returns>コピー先のコレクション</returns>
    ''' <remarks>
    ''' null が補正された部分は null(Nothing)に対応する型のデフォルト値となる<br/>
    ''' APIの場合は形式が合わない場合、その項目に対して API 側で定義されているデフォルトのデータを設定する<br/>
    ''' </remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV612.Device.UserAuth.Parameter.CSizeCounter
        Dim middle As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
        Return v4.DataConvertV612.UnityToUnity.V30toV612.UserAuth.CUser.ConvertSizeCounter(middle, dest)
    End Function

End Class
End Namespace
