' Maps v5211 values to their v52 counterparts. Edit flags map one to one by name. Print
' function-limit strings are reduced to "Off" or to a colour or black-only value chosen by the app
' option.
Namespace v5211toV52.Common
Public Class CCommon
    ''' <summary>
    ''' Each of the seven listed flags returns its same-named v52 flag. Any other value leaves the
    ''' Select Case without a Return, so the function yields Nothing, which for an enum is its zero
    ''' value.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag

        Select Case objEditFlag

            Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
    End Function

    ''' <summary>
    ''' Only the exact string "Off" is kept, because String.Equals compares ordinally. Every other
    ''' source, including Nothing, is replaced according to the option. For example, "On" with
    ''' BulkFunctionConvertTrueIsColor True returns "All", and with False returns "BlackOnly".
    ''' </summary>
    Public Shared Function ConvertFunctionLimitv5211toV52forPrint(ByVal source As String, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String
        If "Off".Equals(source) Then
            Return "Off"
        End If
        If oAppOption.BulkFunctionConvertTrueIsColor Then
            Return "All"
        Else
            Return "BlackOnly"
        End If
    End Function
End Class
End Namespace
