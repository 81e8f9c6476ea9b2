' Shared helpers that translate single V74 values into their V521 equivalents: an edit-state enum
' and a print function-limit string.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine

Namespace V74toV521.Common
Public Class CCommon

    ''' <summary>
    ''' Maps each V74 edit flag to the V521 member of the same name, with one case per flag.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As EEditFlag) As DataObjectV521.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case EEditFlag.Modified
                Return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified
            Case EEditFlag.Appended
                Return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended
            Case EEditFlag.Deleted
                Return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case EEditFlag.Registered
                Return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered
            Case EEditFlag.NotRegistered
                Return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case EEditFlag.OnError
                Return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnError
            Case EEditFlag.OnErrorDuplicate
                Return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

    End Function
    ''' <summary>
    ''' Convert V74 EnablePrint2 to V521 EnablePrint
    ''' </summary>
    ''' <param name="source">String value in V74</param>
    Public Shared Function ConvertFunctionLimitV74toV521forPrint(ByVal source As String, ByVal oAppOption As CAppOption) As String
        'String of From
        ' Off
        ' On
        ' BlackOnly
        ' Function Setting.AutoSend.Copy,ColorPrint,ColorSend allows all color authorization
        If "Off".Equals(source) Then
            ' Only a source equal to "Off" keeps print disabled. "Off".Equals returns False for
            ' Nothing, so a missing value goes to the enabled branch.
            Return "Off"
        Else
            ' The option decides every enabled source value, whether "On" or "BlackOnly". For
            ' example, "BlackOnly" with BulkFunctionConvertTrueIsColor set returns "All", and "On"
            ' with it cleared returns "BlackOnly".
            If oAppOption.BulkFunctionConvertTrueIsColor Then
                Return "All"
            Else
                Return "BlackOnly"
            End If

        End If


    End Function

End Class
End Namespace
