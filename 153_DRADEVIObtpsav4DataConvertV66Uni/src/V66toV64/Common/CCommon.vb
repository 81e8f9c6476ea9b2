' Shared helpers for the V66-to-V64 conversion. One maps the edit-state enum between the two
' object models, and the other turns a V66 print function-limit string into the V64 value chosen
' by an app option.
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

            ' Each known V66 edit flag maps to the V64 member of the same name. Any other value
            ' falls to Case Else and returns retEEditFlag, which is never assigned and so holds
            ' the enum's default value of zero.
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return CEnumDefine.EEditFlag.NotRegistered
                Case DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return CEnumDefine.EEditFlag.OnError
                Case DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return CEnumDefine.EEditFlag.OnErrorDuplicate
                Case Else
                    Return retEEditFlag
            End Select

        End Function

        ''' <summary>
        ''' Only the exact, case-sensitive string "Off" passes through. Any other source, including
        ''' Nothing, becomes "All" when BulkFunctionConvertTrueIsColor is set and "BlackOnly"
        ''' otherwise; for example "On" with the option set gives "All".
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
