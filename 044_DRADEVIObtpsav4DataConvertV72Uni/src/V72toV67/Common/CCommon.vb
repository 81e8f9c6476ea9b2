' Shared helpers that translate small values between the V72 and V67 models: an edit-state enum
' mapped member by member, and a print function limit string reduced to one of three values.
Imports V2 = DRADEVIO.bt.psa.v2
Imports V67 = DRADEVIO.bt.psa.v4.DataObjectV67
Imports V72 = DRADEVIO.bt.psa.v4.DataObjectV72

Namespace V72toV67.Common
Public Class CCommon
    ''' <summary>
    ''' EditFlag
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As V72.Device.Common.CEnumDefine.EEditFlag) As V67.Device.Common.CEnumDefine.EEditFlag
        ' result is never assigned, so a V72 flag not named in the cases comes back as the V67
        ' enum's zero value rather than raising an error.
        Dim result As V67.Device.Common.CEnumDefine.EEditFlag

        Select Case objEditFlag
            Case V72.Device.Common.CEnumDefine.EEditFlag.Modified
                Return V67.Device.Common.CEnumDefine.EEditFlag.Modified
            Case V72.Device.Common.CEnumDefine.EEditFlag.Appended
                Return V67.Device.Common.CEnumDefine.EEditFlag.Appended
            Case V72.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return V67.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case V72.Device.Common.CEnumDefine.EEditFlag.Registered
                Return V67.Device.Common.CEnumDefine.EEditFlag.Registered
            Case V72.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return V67.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case V72.Device.Common.CEnumDefine.EEditFlag.OnError
                Return V67.Device.Common.CEnumDefine.EEditFlag.OnError
            Case V72.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return V67.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

        Return result
    End Function

    ''' <summary>
    ''' Functionlimit convert
    ''' </summary>
    Public Shared Function ConvertFunctionLimitV72toV67forPrint(ByVal source As String, ByVal oAppOption As V2.Plugin.InterfaceDefine.AppOption.CAppOption) As String
        ' The check is an exact, case-sensitive match, and a Nothing source is not equal to "Off"
        ' and falls through. Any other value becomes "All" when the true-is-color option is set,
        ' else "BlackOnly": for example "On" with the option False gives "BlackOnly". oAppOption
        ' is only read when the source is not "Off".
        If "Off".Equals(source) Then
            Return "Off"
        ElseIf oAppOption.BulkFunctionConvertTrueIsColor Then
            Return "All"
        End If
        Return "BlackOnly"
    End Function
End Class
End Namespace
