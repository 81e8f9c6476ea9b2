' Shared helpers for the V51 to V612 conversion. The first maps the V51 edit flag enum onto its
' V612 counterpart, member by member. The second turns a V51 function-limit string into the V612
' monochrome-only limit string.
Imports V51 = DRADEVIO.bt.psa.v4.DataObjectV51
Imports V612 = DRADEVIO.bt.psa.v4.DataObjectV612

Namespace V51toV612.Common
    Public Class CCommon

        ''' <summary>
        ''' [V51]機能制限(EditFlagをEditに変換）
        ''' </summary>
        ''' <param name="objEditFlag">EditFlag</param>
        ''' <returns>Edit</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV51.Device.Common.CEnumDefine.EEditFlag) As V612.Device.Common.CEnumDefine.EEditFlag

            ' Each of the seven V51 members maps to the V612 member of the same name, so the
            ' result does not depend on the numeric values of either enum. A value outside these
            ' cases reaches the end of the function and returns the V612 enum's zero value.
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return V612.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return V612.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return V612.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return V612.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return V612.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return V612.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return V612.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

        ''' <summary>
        ''' V51から機能制限を白黒限定使用に変換する
        ''' </summary>
        ''' <param name="source">機能制限(EnableFunctionLimit)の文字列</param>
        ''' <returns>白黒限定使用(EnableFunctionLimitForMonochrom)の文字列</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertFunctionLimitForMonochrom(ByVal source As String) As String
            ' A Nothing input yields an empty string rather than Off.
            If source Is Nothing Then
                Return ""
            End If
            ' All stays All, BlackOnly becomes All, Off stays Off, and any other text becomes Off.
            ' For example, a V51 user limited to BlackOnly gets All for the monochrome-only limit.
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
