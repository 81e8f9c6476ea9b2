' Shared helpers that map V60 edit flags and function-limit strings onto their V52 equivalents.
Imports V52Common = DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common
Imports V60Common = DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common
Imports selritia2 = DRADEVIO.bt.psa.v2

Namespace V60toV52.Common
    Public Class CCommon

        ''' <summary>
        ''' Each listed V60 flag maps to the V52 flag of the same name. A value not listed leaves
        ''' the function without a Return, so the result is the enum's default value of zero.
        ''' </summary>
        Public Shared Function GetEditFlag(objEditFlag As V60Common.CEnumDefine.EEditFlag) As V52Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case V60Common.CEnumDefine.EEditFlag.Modified
                    Return V52Common.CEnumDefine.EEditFlag.Modified
                Case V60Common.CEnumDefine.EEditFlag.Appended
                    Return V52Common.CEnumDefine.EEditFlag.Appended
                Case V60Common.CEnumDefine.EEditFlag.Deleted
                    Return V52Common.CEnumDefine.EEditFlag.Deleted
                Case V60Common.CEnumDefine.EEditFlag.Registered
                    Return V52Common.CEnumDefine.EEditFlag.Registered
                Case V60Common.CEnumDefine.EEditFlag.NotRegistered
                    Return V52Common.CEnumDefine.EEditFlag.NotRegistered
                Case V60Common.CEnumDefine.EEditFlag.OnError
                    Return V52Common.CEnumDefine.EEditFlag.OnError
                Case V60Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return V52Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function

        ''' <summary>
        ''' Only the exact string "Off" stays "Off". Any other value, Nothing included, becomes
        ''' "All" when BulkFunctionConvertTrueIsColor is set and "BlackOnly" otherwise. For example,
        ''' "On" with that option set yields "All".
        ''' </summary>
        Public Shared Function ConvertFunctionLimitV60toV52forPrint(source As String, oAppOption As selritia2.Plugin.InterfaceDefine.AppOption.CAppOption) As String

            If "Off".Equals(source) = True Then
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
