' Provides two helpers for v2.3-to-v3.0 conversion. The edit flag mapping is delegated to the v3
' library, while string-to-Boolean conversion is done locally.
Namespace V23toV30.Common
    Public Class CCommon

#Region "EditFlag"
        ''' <summary>
        ''' 編集フラグを返す
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
            Return v3.DataConvertV30.UnityToUnity.V23toV30.Common.CCommon.GetEditFlag(objEditFlag)
        End Function
#End Region

#Region "ChengeBoolean"
        ''' <summary>
        ''' データ変換
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns></returns>
        ''' <remarks>V3.0でBoolean?".NETに対応していないため独自定義する。記憶域(ファイル)に保存する時のみ使用する</remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' A Nothing string also compares equal to "" in Visual Basic, so both take this
            ' branch. Returning Nothing from a Boolean function yields False.
            If strParam = "" Then
                Return Nothing
            Else
                Return CBool(strParam)
            End If
        End Function
#End Region

    End Class
End Namespace
