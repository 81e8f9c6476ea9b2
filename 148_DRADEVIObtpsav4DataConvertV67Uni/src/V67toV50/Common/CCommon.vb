' Holds stateless value mappings shared by the V67-to-V50 converters. GetEditFlag translates the
' edit-flag enum between the two models. ConvertFunctionLimitV67toV50forPrint turns a V67 print
' function-limit string into the V50 print limit string, choosing the value from an app option.
Namespace V67toV50.Common
Public Class CCommon
    ''' <summary>
    ''' Maps each V67 edit flag to the V50 member of the same name. A value outside the seven cases
    ''' leaves reEditFlag at its default, the enum's zero value, with no error.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV67.Device.Common.CEnumDefine.EEditFlag) As DataObjectV50.Device.Common.CEnumDefine.EEditFlag
        Dim reEditFlag As DataObjectV50.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
        Return reEditFlag
    End Function

    ''' <summary>
    ''' Any source other than exactly "Off" (case-sensitive, Nothing included) counts as enabled,
    ''' and the option then picks the level: for example, "On" with BulkFunctionConvertTrueIsColor
    ''' True gives "All", and with it False gives "BlackOnly".
    ''' </summary>
    Public Shared Function ConvertFunctionLimitV67toV50forPrint(ByVal source As String, _
                                                                 ByVal oAppOption As Global.DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String
        Dim res As String

        ' Calling Equals on the literal keeps a Nothing source from throwing; Nothing takes the
        ' Else path, and oAppOption is read only there.
        If "Off".Equals(source) Then
            res = "Off"
        Else
            If oAppOption.BulkFunctionConvertTrueIsColor Then
                res = "All"
            Else
                res = "BlackOnly"
            End If
        End If

        Return res
    End Function
End Class
End Namespace
