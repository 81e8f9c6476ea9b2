' Holds shared helpers for V74-to-V52 conversion. One translates edit-state flags between the two
' enum types by member name. The other maps a V74 print function-limit string onto the V52 values
' chosen by an application option.
Imports DRADEVIO.bt.psa.v4

Namespace V74toV52.Common
Public Class CCommon

    ''' <summary>
    ''' Each V74 member maps to the V52 member of the same name. Any other value falls through and
    ''' returns objEditFlagResult, which is never assigned and so holds the enum's default value.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag

        Dim objEditFlagResult As DataObjectV52.Device.Common.CEnumDefine.EEditFlag


        Select Case objEditFlag
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

        Return objEditFlagResult

    End Function

    ''' <summary>
    ''' "Off" stays "Off". Any other input, including Nothing, becomes "All" when
    ''' BulkFunctionConvertTrueIsColor is set and "BlackOnly" otherwise. For example, "On" with the
    ''' option False gives "BlackOnly".
    ''' </summary>
    Public Shared Function ConvertFunctionLimitV74toV52forPrint(ByVal source As String, oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String

        If "Off".Equals(source) Then
            Return "Off"
        Else
            If oAppOption.BulkFunctionConvertTrueIsColor Then
                Return "All"
            Else
                Return "BlackOnly"
            End If
        End If

    End Function

End Class

End Namespace
