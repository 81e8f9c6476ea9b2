Namespace V322tov5211.Common
Public Class CCommon
    ''' <summary>
    ''' Maps each V322 edit flag to the V5211 flag of the same name. A value with no Case here falls
    ''' out of the Select and returns the V5211 enum's default value.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag) _
    As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Entry
                Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Entry
            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.DataInvalid
                Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.DataInvalid
            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.DelFrom
                Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.DelFrom
            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Delete
                Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Delete
            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.DeleteQ
                Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.DeleteQ
            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.EntryQ
                Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.EntryQ
            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.NoProcess
                Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.NoProcess
        End Select
    End Function

    ''' <summary>
    ''' Boolean値変更処理
    ''' </summary>
    ''' <param name="strParam">対象文字列</param>
    ''' <remarks></remarks>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        ' In VB a Nothing string also compares equal to "", so both return False instead of
        ' reaching CType.
        If (strParam = "") Then
            Return False
        End If

        ' Accepts "True"/"False" or a numeric string; any other text throws InvalidCastException.
        Return CType(strParam, Boolean)
    End Function

End Class
End Namespace
