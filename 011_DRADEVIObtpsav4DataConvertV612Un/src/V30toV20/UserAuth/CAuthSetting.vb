Option Strict Off
Option Explicit On

Imports CollectionBase = System.Collections.CollectionBase
Imports System.Collections

Namespace V30toV20.UserAuth
''' <summary>
''' CAuthSetting に関連するデータの変換を行うクラス
''' </summary>
Public Class CAuthSetting

    ''' <summary>
    ''' CAuthSetting から CAuthSetting へ値をコピーする
    ''' </summary>
    ''' <param name="source">コピー元のコレクション</param>
    ''' <param name="dest">コピー先のコレクション</param>
    ''' <returns>コピー先のコレクション</returns>
    ''' <remarks>
    ''' null が補正された部分は null(Nothing)に対応する型のデフォルト値となる<br/>
    ''' APIの場合は形式が合わない場合、その項目に対して API 側で定義されているデフォルトのデータを設定する<br/>
    ''' </remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV30.Device.UserAuth.CAuthSetting, ByRef dest As DataObject.Device.UserAuth.CAuthSetting) As DataObject.Device.UserAuth.CAuthSetting
        ' The conversion goes V30 to V23 with this library's converter, then V23 to V20 with the
        ' v2 converter. The V23 item is a temporary, and dest is ByRef and passed to the second
        ' step.
        Dim middleItem As v2.DataObjectV23.Device.UserAuth.CAuthSetting = v4.DataConvertV612.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing)

        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(middleItem, dest)
    End Function

    ''' <summary>
    ''' CActiveDirectoryDomainInfo から CActiveDirectoryDomainInfo へ値をコピーする
    ''' </summary>
    ''' <param name="source">コピー元のコレクション</param>
    ''' <returns>コピー先のコレクション</returns>
    ''' <remarks>
    ''' null が補正された部分は null(Nothing)に対応する型のデフォルト値となる<br/>
    ''' APIの場合は形式が合わない場合、その項目に対して API 側で定義されているデフォルトのデータを設定する<br/>
    ''' </remarks>
    Public Shared Function ConvertList(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' Despite its name, ConvertList takes one CActiveDirectoryDomainInfo and returns a new V20
        ' object. There is no dest to fill.
        Dim middleList As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = v4.DataConvertV612.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(source)

        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(middleList)
    End Function

End Class

End Namespace
