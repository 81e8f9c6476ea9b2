' Normalizes the color-use restriction strings ("All", "BlackOnly", "Off") for a monochrome device
' and maps edit flags between members of the same name. The UserAuth converters call
' ConvertFunctionLimitForMonochrom on each expanded "...2" limit field and write its result back
' to that field.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common

Namespace AllToMonochrom.Common

    Public Class CCommon

        ''' <summary>
        ''' 色利用制限　単一文字列のコンバート
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="bBlackToAll">白黒時に所属する"Black"は含まれる色制限、"BlackOnly"は含まれない色</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertFunctionLimitForMonochrom(ByVal source As String, ByVal bBlackToAll As Boolean) As String
            ' A missing value becomes an empty string rather than "Off", so a caller that writes
            ' the result back turns Nothing into "".
            If source Is Nothing Then
                Return ""
            End If
            Select Case source
                Case "All"
                    Return source
                Case "BlackOnly"
                    ' With bBlackToAll True, "BlackOnly" becomes "All". With it False, this case
                    ' ends without a Return and reaches the final Return, so "BlackOnly" becomes
                    ' "Off".
                    If bBlackToAll Then
                        Return "All"
                    End If
                Case "Off"
                    Return source
                ' Any unknown or differently cased string, for example "Black", becomes "Off".
                Case Else
                    Return "Off"
            End Select
            Return "Off"

        End Function
        ''' <summary>
        ''' Maps each of the seven listed flags to the member of the same name. A value outside
        ''' these cases reaches End Function and returns the enum's zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV612.Device.Common.CEnumDefine.EEditFlag) As DataObjectV612.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return CEnumDefine.EEditFlag.Modified
                Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return CEnumDefine.EEditFlag.Appended
                Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return CEnumDefine.EEditFlag.Deleted
                Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return CEnumDefine.EEditFlag.Registered
                Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return CEnumDefine.EEditFlag.OnError
                Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function
    End Class
End Namespace
