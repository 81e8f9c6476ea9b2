' Converts edit flags and boolean strings for V23-to-V53, doing both locally without the
' conversion libraries.
Namespace V23toV53.Common
Public Class CCommon
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''  編集フラグV23をV53に変換する
    ''' </summary>
    ''' <param name="objEditFlag">V23編集フラグ</param>
    ''' <returns>V53編集フラグ</returns>
    ''' --------------------------------------------------------------------------------
    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag
        ' Nothing for an enum is its zero value, and that is what any out-of-range flag returns.
        Dim eEditFlag As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag = Nothing

        ' Values 0 through 6 are cast across by number, not by member name. For example, a V23
        ' flag of 3 becomes the V53 member numbered 3, while 9 or -1 falls to Case Else and
        ' returns zero.
        Select Case CInt(objEditFlag)
            Case 0 To 6
                Return CType(CInt(objEditFlag), DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
            Case Else
                Return eEditFlag
        End Select
    End Function

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''  文字列をブール値に変換する.
    ''' </summary>
    ''' <param name="strParam">文字列</param>
    ''' <returns>変換したブール値（空文字の場合は False）</returns>
    ''' --------------------------------------------------------------------------------
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

        ' In VB, Nothing compares equal to "", so a null string also returns False.
        If strParam = "" Then
            Return False
        End If

        ' CBool parses "True" or "False" in any case and numeric text such as "0" or "1". Any
        ' other text throws InvalidCastException.
        Return CBool(strParam)

    End Function

End Class
End Namespace
