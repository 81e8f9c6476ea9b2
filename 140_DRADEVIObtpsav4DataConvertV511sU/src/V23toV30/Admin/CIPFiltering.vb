' Forwards conversion of IP address filtering data from V23 to V30 objects to the V3
' DataConvertV30 library's CIPFiltering, adding no logic of its own.
Namespace V23toV30.Admin

    ''' <summary>IPアドレスフィルタリング機能情報処理</summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering

        ''' <summary>IPアドレスフィルタリング設定登録情報変換処理</summary>
        ''' <param name="source">変換元オブジェクトのインスタンス（V20.CIPFilteringクラス）</param>
        ''' <param name="dest">変換先オブジェクトのインスタンス（v3.CIPFilteringクラス）</param>
        ''' <returns>変換先オブジェクトのインスタンス（v3.CIPFilteringクラス）</returns>
        Public Overloads Shared Function ConvertItem(ByVal source As V2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, ByRef dest As V3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As V3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering

            ' Converts the whole filtering setting; source and dest pass straight through.
            Return V3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, dest)

        End Function

        ''' <summary>IPアドレスフィルタリング設定登録情報変換処理
        ''' </summary>
        ''' <param name="source">変換元オブジェクトのインスタンス（V20.CFilteringAddressRangeクラス）</param>
        ''' <returns>変換先オブジェクトのインスタンス（v3.CFilteringAddressRangeクラス）<br/>保持情報がない場合はNothingを返す</returns>
        Public Overloads Shared Function ConvertList(ByVal source As V2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As V3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Converts a single address range; a Nothing result from the library is passed back
            ' unchanged, so callers must check for it before use.
            Return V3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source)

        End Function

    End Class
End Namespace
