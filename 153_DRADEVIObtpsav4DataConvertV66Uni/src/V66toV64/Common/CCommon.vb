Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common
Imports DRADEVIO.bt.psa.v2.Plugin


Namespace V66toV64.Common

    Public Class CCommon


        ''' <summary>
        ''' V66のEnumV64のEnumに変換
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag

            Dim retEEditFlag As CEnumDefine.EEditFlag

            ' Maps each V66 edit flag to the V64 member of the same name.
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.SET
                    Return CEnumDefine.EEditFlag.SET
                Case DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.NONE
                    Return CEnumDefine.EEditFlag.NONE
                Case DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.RESET
                    Return CEnumDefine.EEditFlag.RESET
                Case DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.BEFORE
                    Return CEnumDefine.EEditFlag.BEFORE
                Case DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.AFTER
                    Return CEnumDefine.EEditFlag.AFTER
                Case DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.DURING
                    Return CEnumDefine.EEditFlag.DURING
                Case DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.BODY
                    Return CEnumDefine.EEditFlag.BODY
                ' Any other value returns the default value of the V64 enum, since retEEditFlag is
                ' never assigned.
                Case Else
                    Return retEEditFlag
            End Select

        End Function

        ''' <summary>
        ''' Only the exact, case-sensitive string "Off" is kept. Any other value, Nothing included,
        ''' becomes "All" when BulkFunctionConvertTrueIsColor is set and "BlackOnly" otherwise.
        ''' oAppOption is read only in that second case.
        ''' </summary>
        Public Shared Function ConvertFunctionLimitV66toV64forPrint(ByVal source As String, _
                                 ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String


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
