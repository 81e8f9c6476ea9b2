' Helpers used by the V322-to-V5211 converters. One maps an edit flag between the two versions'
' enums value by value. The other turns a stored string into a Boolean, reading an empty string as
' False.
Namespace V322tov5211.Common
Public Class CCommon
    ''' <summary>
    ''' Each of the seven V322 flags maps to the V5211 member of the same name. A value with no
    ''' matching case falls out of the Select without a Return, so the function yields the V5211
    ''' enum's default (zero) value.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag) _
    As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
    End Function

    ''' <summary>
    ''' Boolean値変更処理
    ''' </summary>
    ''' <param name="strParam">対象文字列</param>
    ''' <remarks></remarks>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        ' VB string equality treats Nothing as "", so both an empty string and Nothing give False
        ' without attempting a conversion.
        If (strParam = "") Then
            Return False
        End If

        ' CType accepts "True"/"False" in any case, and numeric text where non-zero is True; any
        ' other text throws InvalidCastException.
        Return CType(strParam, Boolean)
    End Function

End Class
End Namespace
