' Shared helpers for the V51-to-V74 conversion. One maps a V51 edit flag to the V74 flag of the
' same name. The other normalises a print function-limit string for monochrome use.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common

Namespace V51toV74.Common
Public Class CCommon
    ''' <summary>
    ''' Each of the seven listed V51 values returns the V74 member with the same name. Any other
    ''' value falls through to newEditFlag, which is never assigned, so the result is the V74 enum's
    ''' default (numeric 0).
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV51.Device.Common.CEnumDefine.EEditFlag) As DataObjectV74.Device.Common.CEnumDefine.EEditFlag
        Dim newEditFlag As DataObjectV74.Device.Common.CEnumDefine.EEditFlag

        Select Case objEditFlag
            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

        Return newEditFlag
    End Function

    ''' <summary>
    ''' [モノクロ]プリント機能制限の変換
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertFunctionLimitForMonochrom(ByVal source As String) As String
        ' Nothing gives an empty string. "All" and "Off" pass through unchanged and "BlackOnly" is
        ' widened to "All". Any other text, including an empty string, becomes "Off"; for example
        ' "BlackOnly" gives "All" and "" gives "Off".
        If source Is Nothing Then Return ""
        Select Case source
            Case "All"
                Return source
            Case "BlackOnly"
                Return "All"
            Case "Off"
                Return source
            Case Else
                Return "Off"
        End Select
    End Function

End Class
End Namespace
