' Shared helpers used by the V51-to-V611 converters. One maps edit-state enum values between the
' two versions by matching names. The other narrows a function-limit string to the values a
' monochrome device accepts.
Namespace V51toV611.Common
Public Class CCommon

    ''' <summary>
    ''' Each of the seven listed V51 flags maps to the V611 member of the same name. Any other value
    ''' matches no Case, so the function ends without a Return and yields the V611 enum's default
    ''' (zero) value.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As Global.DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag) As Global.DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case Global.DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified
                Return Global.DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified
            Case Global.DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended
                Return Global.DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended
            Case Global.DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return Global.DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case Global.DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered
                Return Global.DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered
            Case Global.DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return Global.DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case Global.DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnError
                Return Global.DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnError
            Case Global.DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return Global.DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
    End Function

    ''' <summary>
    ''' モノクロ複合機に限り、機能制限値にBlackOnlyが存在しないため、AllかOffのみにする.
    ''' </summary>
    ''' <param name="source">機能制限値(All/BlackOnly/Off)</param>
    ''' <returns>All or Off</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertFunctionLimitForMonochrom(ByVal source As String) As String
        ' A Nothing input returns an empty string instead of falling through to the "Off" branch.
        If IsNothing(source) = True Then
            Return ""
        End If

        Select Case source
            Case "All"
                Return source
            ' A monochrome device has no BlackOnly limit, so black-only access is widened to full
            ' access; for example "BlackOnly" returns "All".
            Case "BlackOnly"
                Return "All"
            Case "Off"
                Return source
            ' Any other value, including an empty string, becomes "Off".
            Case Else
                'All/BlackOnly/Off にかかわらずfaleのときはOffとする
                Return "Off"
        End Select
    End Function

End Class
End Namespace
