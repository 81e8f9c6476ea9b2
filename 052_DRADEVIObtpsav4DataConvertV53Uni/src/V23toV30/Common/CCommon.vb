' Maps V23 edit flags to V30 through psa.v3's converter and turns setting strings into Booleans.
Namespace V23toV30.Common
    Public Class CCommon

        ''' <summary> V23のEEditFlagをV30のEEditFlagに変換 </summary>
        ''' <param name="objEditFlag">編集データの状態</param>
        ''' <returns>V30のEEditFlag</returns>
        Public Shared Function GetEditFlag(ByVal objEditFlag As psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
            Return psa.v3.DataConvertV30.UnityToUnity.V23toV30.Common.CCommon.GetEditFlag(objEditFlag)
        End Function
        ''' <summary>Boolean変換</summary>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' Both branches overwrite this initial False. Nothing also takes the first branch,
            ' because VB's = treats Nothing as equal to "". For example, "" gives False, "True"
            ' gives True, "0" gives False through CBool, and text CBool cannot read throws
            ' InvalidCastException.
            Dim blRtnValue As Boolean = False

            If strParam = "" Then
                blRtnValue = False
            Else
                blRtnValue = CBool(strParam)
            End If

            Return blRtnValue
        End Function
    End Class
End Namespace
