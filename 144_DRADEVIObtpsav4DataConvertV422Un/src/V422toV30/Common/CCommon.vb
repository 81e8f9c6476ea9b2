' Turns a v422 edit flag into the v30 edit flag type by rebuilding it from its raw value.
Imports DRADEVIO.bt.psa.v4.DataObjectV422
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v3.DataObjectV31

Namespace V422toV30.Common
Public Class CCommon

    ''' <summary>
    ''' 編集フラグ情報の情報を変換する
    ''' </summary>
    ''' <param name="editFlag">変換元編集フラグ(v422)</param>
    ''' <returns>変換先編集フラグ</returns>
    ''' <remarks>変換先はV30になります</remarks>
    Public Shared Function GetEditFlag(ByVal editFlag As v4.DataObjectV422.Common.Type.CEditFlag) As v3.DataObjectV30.Common.Type.CEditFlag

        ' 未設定時は新規追加の編集フラグを返す
        If editFlag Is Nothing Then
            ' A missing flag becomes the new-entry flag instead of Nothing, so callers never
            ' receive Nothing from this branch.
            Return v3.DataObjectV30.Common.Type.CEditFlag.GetEditflagNew()
        End If

        Return v3.DataObjectV30.Common.Type.CEditFlag.Create(editFlag.Value)

    End Function

End Class
End Namespace
