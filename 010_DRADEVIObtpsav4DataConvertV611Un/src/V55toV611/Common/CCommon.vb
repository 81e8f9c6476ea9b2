Namespace V55toV611.Common
Partial Public Class CCommon

    ''' <summary>
    ''' 追加・編集・削除フラグの変更
    ''' </summary>
    ''' <param name="fragTarget"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal fragTarget As DataObjectV55.Device.Common.CEnumDefine.EEditFlag) As DataObjectV611.Device.Common.CEnumDefine.EEditFlag
        ' 転送元と転送先が異なってくる時はここで個別に対応してください。
        Return fragTarget
    End Function

End Class
End Namespace
