' Holds shared helpers for the V521-to-V612 conversion. GetEditFlag translates edit-state enum
' values member by member. ConvertFunctionLimitForMonochrom reduces a function-limit string to
' "All" or "Off", or to an empty string when given Nothing.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common

Namespace V521toV612.Common
    Public Class CCommon


        ''' <summary>
        ''' 編集フラグ
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV521.Device.Common.CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag
            ' Each of the seven V521 members maps to the V612 member of the same name. Any other
            ' value leaves the Select without a Return, so the function yields the enum's default
            ' value.
            Select Case objEditFlag
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return CEnumDefine.EEditFlag.Modified
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return CEnumDefine.EEditFlag.Appended
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return CEnumDefine.EEditFlag.Deleted
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return CEnumDefine.EEditFlag.Registered
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return CEnumDefine.EEditFlag.OnError
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function


        Public Shared Function ConvertFunctionLimitForMonochrom(ByVal source As String) As String

            If source Is Nothing Then
                Return String.Empty
            End If

            ' "BlackOnly" is raised to "All", while "All" and "Off" pass through. Any other text,
            ' including an empty string, becomes "Off"; for example "Partial" returns "Off".
            Select Case source
                ''全て利用可
                Case "All"
                    Return source
                ''白黒のみ利用可
                Case "BlackOnly"
                    Return "All"
                ''全て利用不可
                Case "Off"
                    Return source
                Case Else
                    Return "Off"
            End Select
        End Function


    End Class
End Namespace
