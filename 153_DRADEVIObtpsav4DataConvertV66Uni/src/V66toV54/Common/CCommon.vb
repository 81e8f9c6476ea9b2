' Holds shared helpers that translate single V66 setting values into their V54 forms.
Imports System
Imports DRADEVIO.bt.psa.v4.DataObjectV66

Namespace V66toV54.Common

    ''' <summary>
    ''' Cover class
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        ''' Get edit flag
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV66.Device.Common.CEnumDefine.EEditFlag) As DataObjectV54.Device.Common.CEnumDefine.EEditFlag

            ' Maps by numeric value: 0 to 6 come back as the same number in the V54 enum. Any
            ' other value leaves the Select without a Return, so the function yields the enum's
            ' default, 0.
            Select Case objEditFlag
                Case 0
                    Return 0
                Case 1
                    Return 1
                Case 2
                    Return 2
                Case 3
                    Return 3
                Case 4
                    Return 4
                Case 5
                    Return 5
                Case 6
                    Return 6
            End Select

        End Function

        ''Bug #46017 complete odr 7644 (20130205), start ------------------------------------------
        ''2013.01.24 V66-Plugin Setting File Conversion V66 => V54 Upper Compatibility
        Public Shared Function ConvertFunctionLimitV66toV54forPrint(ByVal source As String, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String

            ' String.Equals is case-sensitive, so only exactly "Off" stays off. Any other text,
            ' including Nothing, becomes "All" when the color option is set and "BlackOnly"
            ' otherwise; for example, "On" with the option False gives "BlackOnly".
            If ("Off").Equals(source) Then
                Return "Off"
            Else
                If (oAppOption.BulkFunctionConvertTrueIsColor) Then
                    Return "All"
                Else
                    Return "BlackOnly"
                End If
            End If

        End Function
        ''Bug #46017 complete odr 7644 (20130205), end --------------------------------------------

    End Class

End Namespace
