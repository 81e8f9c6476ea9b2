Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth

Namespace AllToMonochrom.Common
    Public Class CCommon
        ''' <summary>
        ''' Each listed edit flag is returned unchanged, so the value keeps its meaning across the
        ''' conversion.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case CEnumDefine.EEditFlag.CREATE : Return CEnumDefine.EEditFlag.CREATE
                Case CEnumDefine.EEditFlag.MODIFY : Return CEnumDefine.EEditFlag.MODIFY
                Case CEnumDefine.EEditFlag.DELETE : Return CEnumDefine.EEditFlag.DELETE
                Case CEnumDefine.EEditFlag.ADD_MODIFY : Return CEnumDefine.EEditFlag.ADD_MODIFY
                Case CEnumDefine.EEditFlag.UPDATE : Return CEnumDefine.EEditFlag.UPDATE
                Case CEnumDefine.EEditFlag.RETRY_ADD_MODIFY : Return CEnumDefine.EEditFlag.RETRY_ADD_MODIFY
                Case CEnumDefine.EEditFlag.RETRY_UPDATE : Return CEnumDefine.EEditFlag.RETRY_UPDATE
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
            ' Nothing becomes an empty string rather than "Off", so a missing limit stays empty
            ' after conversion.
            If source Is Nothing Then Return ""
            ' "All" and "Off" pass through. "BlackOnly" becomes "All" when bBlackToAll is True,
            ' and "Off" otherwise. Any other text becomes "Off".
            Select Case source
                Case "All" : Return source
                Case "BlackOnly"
                    If bBlackToAll Then
                        Return "All"
                    End If
                Case "Off" : Return source
                Case Else : Return "Off"
            End Select
            ' Only "BlackOnly" with bBlackToAll False reaches this line, because every other case
            ' returns inside the Select.
            Return "Off"
        End Function
    End Class
End Namespace
