' Shared helpers that map V55 enum and string values onto their V51 equivalents.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common

Namespace V55toV51.Common
    Public Class CCommon

        'General
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV55.Device.Common.CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag
            ' Maps each V55 edit flag to the V51 member of the same name. A value not listed falls
            ' out of the Select, and the function then returns the V51 enum's default (zero)
            ' value.
            Select Case objEditFlag
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return CEnumDefine.EEditFlag.Modified
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return CEnumDefine.EEditFlag.Appended
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return CEnumDefine.EEditFlag.Deleted
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return CEnumDefine.EEditFlag.Registered
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return CEnumDefine.EEditFlag.OnError
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

        ''' <summary>
        ''' Only an exact "Off" is kept; any other source value, including Nothing, is ignored and
        ''' the result comes from the option alone. For example, "BlackOnly" gives "All" when
        ''' BulkFunctionConvertTrueIsColor is set, and "BlackOnly" when it is not.
        ''' </summary>
        Public Shared Function ConvertFunctionLimitV55toV51forPrint(ByVal source As String, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String
            If "Off".Equals(source) Then
                Return "Off"
            End If

            If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                Return "All"
            End If

            Return "BlackOnly"
        End Function
    End Class
End Namespace
