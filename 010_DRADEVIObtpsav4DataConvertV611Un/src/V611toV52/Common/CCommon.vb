' Holds helpers shared by the V611 to V52 converters: an edit-flag mapping between the two enum
' types and a rule that turns a print limit string into a V52 value.
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common

Namespace V611toV52.Common
    Public Class CCommon

#Region "EditFlag"

        ''' <summary>
        ''' The seven named flags map to V52 members of the same name. Any other value reaches Case
        ''' Else, where Nothing yields the V52 enum's zero value instead of an error.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return CEnumDefine.EEditFlag.NotRegistered
                Case DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return CEnumDefine.EEditFlag.OnError
                Case DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return CEnumDefine.EEditFlag.OnErrorDuplicate
                Case Else
                    Return Nothing

            End Select
        End Function

#End Region

#Region "Convert"
        ''' <summary>
        ''' Only the exact, case-sensitive "Off" stays "Off"; anything else, Nothing or "off"
        ''' included, is decided by the option alone. For example, "On" gives "All" when
        ''' BulkFunctionConvertTrueIsColor is True, and "BlackOnly" otherwise.
        ''' </summary>
        Public Shared Function ConvertFunctionLimitV611toV52forPrint(ByVal source As String, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String
            If "Off".Equals(source) Then
                Return "Off"
            End If

            If oAppOption.BulkFunctionConvertTrueIsColor Then
                Return "All"
            End If

            Return "BlackOnly"

        End Function

#End Region

    End Class
End Namespace
