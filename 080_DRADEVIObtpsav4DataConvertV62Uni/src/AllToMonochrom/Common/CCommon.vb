Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common
Namespace AllToMonochrom.Common
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag
            ' Starts at the enum's default value, which is returned for any flag not listed below.
            Dim ret As New CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case CEnumDefine.EEditFlag.AddData
                    Return CEnumDefine.EEditFlag.AddData
                Case CEnumDefine.EEditFlag.None
                    Return CEnumDefine.EEditFlag.None
                Case CEnumDefine.EEditFlag.Edit
                    Return CEnumDefine.EEditFlag.Edit
                Case CEnumDefine.EEditFlag.AddEdit
                    Return CEnumDefine.EEditFlag.AddEdit
                Case CEnumDefine.EEditFlag.DeleteData
                    Return CEnumDefine.EEditFlag.DeleteData
                Case CEnumDefine.EEditFlag.AddDelete
                    Return CEnumDefine.EEditFlag.AddDelete
                Case CEnumDefine.EEditFlag.EditDelete
                    Return CEnumDefine.EEditFlag.EditDelete
                Case Else

            End Select

            Return ret
        End Function

        ''' <summary>
        ''' Maps a function-limit string for black-and-white output. Nothing gives "", and "All" and
        ''' "Off" stay unchanged. "BlackOnly" gives "All" when bBlackToAll is True and "Off"
        ''' otherwise. Any other value gives "Off".
        ''' </summary>
        Public Shared Function ConvertFunctionLimitForMonochrom(ByVal source As String, _
                                                                ByVal bBlackToAll As Boolean) As String
            If source Is Nothing Then
                Return ""
            End If

            Select Case source
                Case "All"
                    Return source
                Case "BlackOnly"
                    ' When bBlackToAll is False, the Select exits and the final Return gives
                    ' "Off".
                    If bBlackToAll = True Then
                        Return "All"
                    End If
                Case "Off"
                    Return source
                Case Else
                    Return "Off"
            End Select
            Return "Off"
        End Function

    End Class
End Namespace
