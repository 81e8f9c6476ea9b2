' Holds shared conversions from V51 values to their V55 equivalents: an edit-flag enum mapping and
' a string mapping for function-limit settings.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common

Namespace V51toV55.Common
    ''' <summary>
    ''' 内容が汎用的な型のEnum型及びClass変換
    ''' </summary>
    Public Class CCommon

#Region "Enum変換"

        ''' <summary>
        ''' EditFlagの変換
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV51.Device.Common.CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag

            ' Each listed V51 edit flag maps to the V55 member of the same name. Any other value
            ' falls to Case Else and returns objReturn, which is never assigned and so holds the
            ' enum's zero value.
            Dim objReturn As CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return CEnumDefine.EEditFlag.Modified
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return CEnumDefine.EEditFlag.Appended
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return CEnumDefine.EEditFlag.Deleted
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return CEnumDefine.EEditFlag.Registered
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return CEnumDefine.EEditFlag.OnError
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return CEnumDefine.EEditFlag.OnErrorDuplicate
                Case Else
                    Return objReturn

            End Select
        End Function

#End Region


#Region "Function 変換"

        ''' <summary>
        ''' Nothing gives an empty string. "BlackOnly" is raised to "All", while "All" and "Off"
        ''' pass through unchanged. Any other text, such as "Partial", becomes "Off".
        ''' </summary>
        Public Shared Function ConvertFunctionLimitForMonochrom(ByVal source As String) As String
            If source Is Nothing Then
                Return ""
            End If

            Select Case source
                Case "All"
                    Return source
                Case "BlackOnly"
                    Return "All"
                Case "Off"  '変更は行わない
                    Return source
                Case Else 'All/BlackOnly/Off以外は"Off"にする
                    Return "Off"
            End Select

        End Function

#End Region

    End Class
End Namespace
