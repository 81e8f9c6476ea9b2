' Holds a shared helper that accepts a v2 edit flag and returns a value typed as the V61 edit flag
' enum.
Namespace V20toV61.Common
    Public Class CCommon
        ''' <summary>
        ''' 編集フラグを取得する
        ''' </summary>
        ''' <param name="objEditFlag">変換元で設定している編集フラグ</param>
        ''' <returns>返還後の編集フラグ</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As DataObjectV61.Device.Common.CEnumDefine.EEditFlag

            Dim destObj As DataObjectV61.Device.Common.CEnumDefine.EEditFlag

            Return destObj
        End Function
    End Class
End Namespace
