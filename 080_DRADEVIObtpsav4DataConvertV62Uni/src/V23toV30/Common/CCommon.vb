Namespace V23toV30.Common
Public Class CCommon

    ''' <summary>
    ''' 編集区分変換メソッド.
    ''' </summary>
    ''' <param name="objEditFlag">編集前区分を指定します. </param>
    ''' <returns> 変換後区分. </returns>
    ''' <remarks></remarks>
    Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) _
        As v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
        ' Delegates to the v3 mapping, whereas the V23toV53 CCommon maps each flag itself.
        Return v3.DataConvertV30.UnityToUnity.V23toV30.Common.CCommon.GetEditFlag(objEditFlag)
    End Function

    ''' <summary>
    ''' Boolean型文字列変換メソッド.
    ''' </summary>
    ''' <param name="strParam">文字列を指定します. </param>
    ''' <returns> ブール値. </returns>
    ''' <remarks></remarks>
    Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        ' Same rule as the V53 copy: "" and Nothing give False, and any other string goes to
        ' CBool, which can throw InvalidCastException.
        Select Case strParam
            Case ""
                Return False
            Case Else
                Return CBool(strParam)
        End Select
    End Function

End Class
End Namespace
