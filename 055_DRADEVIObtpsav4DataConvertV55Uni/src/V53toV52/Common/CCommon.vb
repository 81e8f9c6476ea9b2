Imports DRADEVIO.bt.psa.v2.Plugin
Imports DataObjectV52 = DRADEVIO.bt.psa.v4.DataObjectV52
Imports DataObjectV53 = DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V53toV52.Common
    Public Class CCommon
        ''' <summary>
        ''' Get Edit Flag for new version
        ''' </summary>
        ''' <param name="objEditFlag">Edit Flag old version</param>
        ''' <returns>Edit Flag for new version</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag) As DataObjectV52.Device.Common.CEnumDefine.EEditFlag
            ' Each flag is mapped by name, not by numeric value, so the two enums may number their
            ' members differently. A value matching no case reaches End Select, and the function
            ' returns the V52 enum's zero value.
            Select Case objEditFlag
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function
        ''' <summary>
        ''' Convert Function Limit for print (v53 --> v52)
        ''' </summary>
        ''' <param name="source">Function Limit Of Public User (print)</param>
        ''' <param name="oAppOption">AppOption</param>
        ''' <returns>Function Limit for version 52</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertFunctionLimitV53toV52forPrint(ByVal source As String, ByVal oAppOption As InterfaceDefine.AppOption.CAppOption) As String
            'change when source is Off => return Off
            If "Off".Equals(source) Then
                ' Only the exact, case-sensitive "Off" is kept. A Nothing source fails this test
                ' and falls through to the option check.
                Return "Off"
            End If
            'is color => OutPut All
            If oAppOption.BulkFunctionConvertTrueIsColor Then
                ' Every other value becomes "All" when the colour option is True. For example,
                ' "BlackOnly" with the option True becomes "All".
                Return "All"
            Else
                ' With the colour option False, every value that is not "Off" becomes "BlackOnly",
                ' even "All".
                Return "BlackOnly"
            End If
        End Function

    End Class
End Namespace
