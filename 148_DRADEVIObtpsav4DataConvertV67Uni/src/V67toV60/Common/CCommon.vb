' Holds stateless shared helpers that map single V67 values to V60 ones. The first maps the
' edit-flag enum member by member. The second reduces a print colour-mode string to "Off", "All"
' or "BlackOnly".
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports OLD = DRADEVIO.bt.psa.v4.DataObjectV60

Namespace V67toV60.Common
Public Class CCommon

    ''' <summary>
    ''' The V67 value is cast by its underlying number, so each listed member must have the same
    ''' numeric value in both enums. A value not listed falls through and returns the V60 enum's
    ''' default, zero.
    ''' </summary>
    Public Overloads Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV67.Device.Common.CEnumDefine.EEditFlag) As OLD.Device.Common.CEnumDefine.EEditFlag
        ' Each case matches a member by name and returns the like-named V60 member.
        Select Case objEditFlag
            Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
                Return OLD.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended
                Return OLD.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return OLD.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
                Return OLD.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return OLD.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnError
                Return OLD.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return OLD.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
    End Function

    ''' --------------------------------------------------------------------------------------------------
    ''' <summary>
    '''   FunctionLimitPrint.ColorMode ver6.9⇒Ver.6.0 変換処理
    ''' </summary>
    ''' --------------------------------------------------------------------------------------------------
    Public Overloads Shared Function ConvertFunctionLimitV67toV60forPrint(ByVal source As String, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String

        ' The comparison is case-sensitive and is False for Nothing. So "off" or a Nothing source
        ' goes to the colour-option branch rather than returning "Off".
        If "Off".Equals(source) Then
            Return "Off"
        Else
            ' The non-"Off" source value itself is never inspected. With the option True, a source
            ' of "Color" or "BlackOnly" both yield "All"; with it False, both yield "BlackOnly".
            If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                Return "All"
            Else
                Return "BlackOnly"
            End If
        End If
    End Function

End Class
End Namespace
