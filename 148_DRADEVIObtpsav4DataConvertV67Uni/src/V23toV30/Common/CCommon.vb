' Maps the V23 edit flag to V30 through the v3 library and turns setting strings into Boolean
' values.
Namespace V23toV30.Common
''' <summary>
''' 共通クラス
''' </summary>
Public Class CCommon

#Region "変換処理"
    Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
        Return v3.DataConvertV30.UnityToUnity.V23toV30.Common.CCommon.GetEditFlag(objEditFlag)
    End Function
#End Region

#Region "その他"
    ''' <summary>
    ''' Nothing also returns False, since VB's = treats Nothing as ""; other text goes to CBool, so
    ''' "True" or "1" give True and unparsable text throws InvalidCastException.
    ''' </summary>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        If strParam = "" Then
            Return False
        End If
        Return CBool(strParam)
    End Function
#End Region

End Class
End Namespace
