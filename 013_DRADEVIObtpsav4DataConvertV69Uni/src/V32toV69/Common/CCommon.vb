' Shared helpers for the V32-to-V69 conversion: a mapping from Boolean to PossibleValue, a length
' cap for strings, and a translation of edit flags between the two versions' enums.
Namespace V32toV69.Common
Public Class CCommon
    Public Shared Function ChengeBoolean(ByVal bool As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.PossibleValue
        ' True maps to PossibleValue and False to ImPossibleValue; CAbbr uses this for the Ifax
        ' capability flags.
        If bool = True Then
            Return DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.PossibleValue.PossibleValue
        Else
            Return DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.PossibleValue.ImPossibleValue
        End If

    End Function

    Public Shared Function ChengeString(ByVal beforeStr As [String], ByVal maxLength As Integer) As [String]
        Dim afterStr As [String] = beforeStr
        ' An empty input, or Nothing, which VB compares as equal to an empty string, is returned
        ' unchanged without any length check.
        If beforeStr <> "" Then
            ' Cuts the string to its first maxLength characters. Example: "abcdef" with maxLength
            ' 4 has length 6, which is greater than 3, so it becomes "abcd". A string exactly 4
            ' long also enters this branch, but Substring(0, 4) returns it whole.
            If beforeStr.Length > maxLength - 1 Then
                afterStr = afterStr.Substring(0, maxLength)
            End If
        End If
        Return afterStr
    End Function
    ''' <summary>
    ''' 編集FLAG変換
    ''' </summary>
    ''' <param name="destEditFlag">変換後FLAG</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal destEditFlag As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag
        ' Each listed V32 flag maps to the V69 member with the same name.
        Select Case destEditFlag
            Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            ' Any V32 value not listed above becomes Active.
            Case Else
                Return DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Active
        End Select
    End Function
End Class
End Namespace
