' Shared helpers for the V34 to V67 conversion: a mapping of edit-flag enum members by name, and a
' conversion of string flags to Boolean.
Imports PsaV34 = DRADEVIO.bt.psa.v4.DataObjectV34
Imports PsaV67 = DRADEVIO.bt.psa.v4.DataObjectV67
Namespace V34toV67.Common
Public Class CCommon

#Region "Edit Flag 変換"
    ''' <summary>
    ''' Maps each V34 edit flag to the V67 member with the same name. A value that matches no case
    ''' falls through, and the function returns the default value of the V67 enum.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As PsaV34.Device.Common.CEnumDefine.EEditFlag) As PsaV67.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case PsaV34.Device.Common.CEnumDefine.EEditFlag.Modified
                Return PsaV67.Device.Common.CEnumDefine.EEditFlag.Modified
            Case PsaV34.Device.Common.CEnumDefine.EEditFlag.Appended
                Return PsaV67.Device.Common.CEnumDefine.EEditFlag.Appended
            Case PsaV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return PsaV67.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case PsaV34.Device.Common.CEnumDefine.EEditFlag.Registered
                Return PsaV67.Device.Common.CEnumDefine.EEditFlag.Registered
            Case PsaV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return PsaV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case PsaV34.Device.Common.CEnumDefine.EEditFlag.OnError
                Return PsaV67.Device.Common.CEnumDefine.EEditFlag.OnError
            Case PsaV34.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return PsaV67.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            Case Else
        End Select
    End Function
#End Region

#Region "文字列 -> Boolean"

    ''' <summary>
    ''' Nothing compares equal to "" in Visual Basic, so both Nothing and an empty string give
    ''' False.
    ''' </summary>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        If strParam = "" Then
            Return False
        Else
            ' The implicit string-to-Boolean conversion accepts "True" or "False" in any case, and
            ' numeric text where zero is False. Any other text throws InvalidCastException.
            Return strParam
        End If
    End Function

#End Region

End Class
End Namespace
