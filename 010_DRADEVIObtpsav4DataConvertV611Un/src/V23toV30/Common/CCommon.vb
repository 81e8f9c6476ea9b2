' Holds the 2.3-to-3.0 edit flag mapping, which is forwarded to the v3 converter, and a helper
' that turns 2.3 backup strings into Booleans.
Namespace V23toV30.Common

    Public Class CCommon

        ''' <summary>
        ''' Enum値の名前変更の際にCastしてもINTキャストが失敗するのでMethodで吸収すること
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag

            Return v3.DataConvertV30.UnityToUnity.V23toV30.Common.CCommon.GetEditFlag(objEditFlag)

        End Function

        ''' <summary>
        ''' 2.3Backupの0/1を100番台正論理へ変換する
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' VB string equality treats Nothing as empty, so Nothing and "" both give False here
            ' instead of reaching CBool.
            If strParam = "" Then
                Return False
            Else
                ' CBool gives False for "0" and True for "1"; other text that is not a number or
                ' True/False throws InvalidCastException.
                Return CBool(strParam)
            End If

        End Function

    End Class
End Namespace
