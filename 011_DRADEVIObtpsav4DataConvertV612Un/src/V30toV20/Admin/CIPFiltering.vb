Option Strict Off
Option Explicit On

Imports CollectionBase = System.Collections.CollectionBase
Imports System.Collections


Namespace V30toV20.Admin
''' <summary>
''' CIPFiltering に関連するデータの変換を行うクラス
''' </summary>
Public Class CIPFiltering

    ''' <summary>
    ''' CIPFiltering から CIPFiltering へ値をコピーする
    ''' </summary>
    ''' <param name="source">コピー元のコレクション</param>
    ''' <param name="dest">コピー先のコレクション</param>
    ''' <returns>コピー先のコレクション</returns>
    ''' <remarks>
    ''' null が補正された部分は null(Nothing)に対応する型のデフォルト値となる<br/>
    ''' APIの場合は形式が合わない場合、その項目に対して API 側で定義されているデフォルトのデータを設定する<br/>
    ''' </remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV30.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObject.Device.AdminSetting.Network.CIPFiltering) As DataObject.Device.AdminSetting.Network.CIPFiltering
        ' V30 to V20 goes through V23. This library's V30-to-V23 converter builds a new V23 item
        ' from source, and then the v2 converter writes it into dest.
        Dim middleItem As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = v4.DataConvertV612.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(source, Nothing)

        Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(middleItem, dest)
    End Function

    ''' <summary>
    ''' CFilteringAddressRange から CFilteringAddressRange へ値をコピーする
    ''' </summary>
    ''' <param name="sourceList">コピー元のコレクション</param>
    ''' <returns>コピー先のコレクション</returns>
    ''' <remarks>
    ''' null が補正された部分は null(Nothing)に対応する型のデフォルト値となる<br/>
    ''' APIの場合は形式が合わない場合、その項目に対して API 側で定義されているデフォルトのデータを設定する<br/>
    ''' </remarks>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        ' Despite its name, ConvertList takes a single CFilteringAddressRange, not a collection.
        ' It returns a new V20 object with no dest argument and follows the same V30, V23, V20
        ' path.
        Dim middleList As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = v4.DataConvertV612.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(sourceList)

        Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(middleList)
    End Function

End Class

End Namespace
