' Shared helpers used by the V322-to-V61 converters. One maps the V322 edit flag onto the V61
' enum, and the other turns Boolean text into a real Boolean.
Namespace V322toV61.Common
Public Class CCommon

    ''' <summary>
    ''' データ編集フラグの設定
    ''' </summary>
    ''' <param name="objEditFlag"></param>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag _
                            ( _
                                ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag _
                            ) As bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag
        ' Each named V322 flag is mapped to the V61 enum member of the same name, so the numeric
        ' values of the two enums never need to line up.
        Select Case objEditFlag
            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Modified

            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Registered

            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Appended

            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Deleted

            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Modified

            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Appended

            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Deleted

            Case Else

        End Select

    End Function

    ''' <summary>
    ''' 文字列としてのBoolean型をBoolean型に変換
    ''' </summary>
    ''' <param name="strParam">文字列としてのBoolean型</param>
    ''' <returns></returns>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

        ' In Visual Basic a Nothing string also compares equal to "", so both Nothing and empty
        ' text give False without reaching CBool.
        If strParam = "" Then
            Return False
        End If

        ' CBool accepts "True" or "False" in any letter case, and it also accepts numeric text.
        ' For example, "0" gives False and "1" or "-1" gives True. Any other text throws
        ' InvalidCastException.
        Return CBool(strParam)

    End Function
End Class
End Namespace
