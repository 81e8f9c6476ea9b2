Namespace V20tov51.Common
''' <summary>
''' 汎用関数
''' </summary>
Public Class CCommon

#Region "汎用コンバート関数"

    ''' <summary>
    ''' EditFlagを取得する
    ''' </summary>
    ''' <param name="objEditFlag">変換元オブジェクト</param>
    ''' <returns>変換後オブジェクト</returns>
    Public Shared Function GetEditFlag( _
    ByVal objEditFlag As v2.DataObject.Device.Common.CEnumDefine.EEditFlag _
     ) As v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag

    End Function

#End Region

End Class
End Namespace
