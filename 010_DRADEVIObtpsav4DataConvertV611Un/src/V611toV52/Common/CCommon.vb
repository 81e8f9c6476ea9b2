Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common

Namespace V611toV52.Common
    Public Class CCommon

#Region "EditFlag"

        ''' <summary>
        ''' Maps edit flags by name. An unknown value returns Nothing, which for an enum is its zero
        ''' default, not an error.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Added
                    Return CEnumDefine.EEditFlag.Added
                Case DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.None
                    Return CEnumDefine.EEditFlag.None
                Case DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Updated
                    Return CEnumDefine.EEditFlag.Updated
                Case DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.AddedAndUpdated
                    Return CEnumDefine.EEditFlag.AddedAndUpdated
                Case DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.AddedAndDeleted
                    Return CEnumDefine.EEditFlag.AddedAndDeleted
                Case DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.UpdatedAndDeleted
                    Return CEnumDefine.EEditFlag.UpdatedAndDeleted
                Case Else
                    Return Nothing

            End Select
        End Function

#End Region

#Region "Convert"
        Public Shared Function ConvertFunctionLimitV611toV52forPrint(ByVal source As String, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String
            ' The literal goes first so that a Nothing source compares as not "Off" instead of
            ' throwing. The match is exact and case-sensitive.
            If "Off".Equals(source) Then
                Return "Off"
            End If

            ' Every value other than "Off" becomes "All" or "BlackOnly" according to this option;
            ' for example, "On" with the option True gives "All".
            If oAppOption.BulkFunctionConvertTrueIsColor Then
                Return "All"
            End If

            Return "BlackOnly"

        End Function

#End Region

    End Class
End Namespace
