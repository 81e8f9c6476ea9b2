' Holds small value mappings for the V51 to V53 conversion. GetEditFlag maps each listed V51
' edit-flag member to the V53 member of the same name. ConvertFunctionLimitForMonochrom reduces a
' function-limit string to a form with no black-only level.
Imports DRADEVIO.bt.psa.v4.DataObjectV51

Namespace V51toV53.Common
    Public Class CCommon
        ''' <summary>
        ''' Each listed V51 member maps to the V53 member with the same name, so the mapping follows
        ''' names and not numeric values.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV51.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Case Else
            End Select
        End Function


        ''' <summary>
        ''' Nothing returns "". "All" and "Off" pass through unchanged, and "BlackOnly" becomes
        ''' "All", so a black-only limit becomes unrestricted. Any other string, including "", falls
        ''' to Case Else and becomes "Off".
        ''' </summary>
        Public Shared Function ConvertFunctionLimitForMonochrom(ByVal source As String) As String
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
