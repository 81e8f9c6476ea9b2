' Converts IP-filter settings and address ranges from V23 to V40 by running each through the
' V23toV30 CIPFiltering converter and then the V30toV40 one. Nothing is stored between calls.
Option Strict On
Option Explicit On 

Namespace V23toV40.Admin
Public Class CIPFiltering

    ''' 
    ''' <summary>
    ''' ひとつのＩＰアドレスフィルター設定データを変換するのをコーリングする
    ''' </summary>
    ''' <param name="source">入力 1つのＩＰアドレスフィルター設定データ</param>
    ''' <param name="dest">出力 1つのＩＰアドレスフィルター設定データ</param>
    ''' <returns>1つのＩＰアドレスフィルター設定データ変換結果 returnValue</returns>
    ''' <remarks>
    ''' </remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v4.DataObjectV40.Device.AdminSetting.Network.CIPFiltering) As v4.DataObjectV40.Device.AdminSetting.Network.CIPFiltering

        Dim sourceItem As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = source
        Dim destItem As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing

        ' The first stage gets Nothing as its target, so the V30 filter setting is whatever it
        ' returns.
        destItem = v4.DataConvertV40.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(sourceItem, destItem)

        Return v4.DataConvertV40.UnityToUnity.V30toV40.Admin.CIPFiltering.ConvertItem(destItem, dest)

    End Function

    ''' <summary>
    ''' ＩＰアドレスフィルター範囲を変換する
    ''' </summary>
    ''' <param name="source">入力 ＩＰアドレスフィルター範囲</param>
    ''' <returns>ＩＰアドレスフィルター範囲変換結果 returnValue</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v4.DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        ' ConvertList takes no target, so each stage builds and returns its own range object.
        Dim tmpCollectionV30 As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = v4.DataConvertV40.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source)

        ' The V30 range exists only here, and the V40 stage's result is returned directly.
        Return v4.DataConvertV40.UnityToUnity.V30toV40.Admin.CIPFiltering.ConvertList(tmpCollectionV30)

    End Function

End Class
End Namespace
