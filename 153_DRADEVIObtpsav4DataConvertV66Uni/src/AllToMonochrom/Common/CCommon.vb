' Adjusts settings for a monochrome device. GetEditFlag maps an edit flag onto the same edit flag.
' ConvertFunctionLimitForMonochrom reduces a function-limit string to "All", "Off" or "". The
' UserAuth converters call it for every "2" limit field they rewrite.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth

Namespace AllToMonochrom.Common
    Public Class CCommon
        ''' <summary>
        ''' Each of the seven listed flags comes back unchanged. Any other value leaves the Select
        ''' without a Return, so the function yields the enum's default value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case CEnumDefine.EEditFlag.Modified
                    Return CEnumDefine.EEditFlag.Modified
                Case CEnumDefine.EEditFlag.Appended
                    Return CEnumDefine.EEditFlag.Appended
                Case CEnumDefine.EEditFlag.Deleted
                    Return CEnumDefine.EEditFlag.Deleted
                Case CEnumDefine.EEditFlag.Registered
                    Return CEnumDefine.EEditFlag.Registered
                Case CEnumDefine.EEditFlag.NotRegistered
                    Return CEnumDefine.EEditFlag.NotRegistered
                Case CEnumDefine.EEditFlag.OnError
                    Return CEnumDefine.EEditFlag.OnError
                Case CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function
        ''' ****************************************************************************************************
        ''' <summary>
        ''' MFPのモノクロ機限値仰様書のマッピング
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="bBlackToAll"></param>
        ''' <returns>変換した機能制限値</returns>
        ''' <remarks></remarks>
        ''' ****************************************************************************************************
        Public Shared Function ConvertFunctionLimitForMonochrom(ByVal source As String, ByVal bBlackToAll As Boolean) As String
            ' A missing setting becomes the empty string rather than "Off". This is the only path
            ' that returns "".
            If source Is Nothing Then Return ""
            Select Case source
                Case "All" : Return source
                ' With bBlackToAll True, "BlackOnly" becomes "All". With it False, the Case exits
                ' without returning and falls to the final Return, so "BlackOnly" becomes "Off".
                Case "BlackOnly"
                    If bBlackToAll Then
                        Return "All"
                    End If
                Case "Off" : Return source
                ' Any unrecognised string, including "", is forced to "Off".
                Case Else : Return "Off"
            End Select
            Return "Off"
        End Function
    End Class
End Namespace
