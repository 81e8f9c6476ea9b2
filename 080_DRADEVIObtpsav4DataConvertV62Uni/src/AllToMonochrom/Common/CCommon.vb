' Rewrites device setting values for monochrome use: edit flags pass through unchanged, and
' function-limit strings are reduced to "All" or "Off", with bBlackToAll deciding which of the two
' "BlackOnly" becomes.
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common
Namespace AllToMonochrom.Common
    Public Class CCommon

        ''' <summary>
        ''' The seven listed flags come back as themselves; any other value returns ret, the enum's
        ''' default value from New.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag
            Dim ret As New CEnumDefine.EEditFlag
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
                Case Else

            End Select

            Return ret
        End Function

        Public Shared Function ConvertFunctionLimitForMonochrom(ByVal source As String, _
                                                                ByVal bBlackToAll As Boolean) As String
            ' A Nothing source yields "", not "Off".
            If source Is Nothing Then
                Return ""
            End If

            Select Case source
                Case "All"
                    Return source
                Case "BlackOnly"
                    ' With bBlackToAll False, control leaves the Select and reaches Return "Off":
                    ' ("BlackOnly", False) gives "Off", and ("BlackOnly", True) gives "All".
                    If bBlackToAll = True Then
                        Return "All"
                    End If
                Case "Off"
                    Return source
                ' Any other string, including "", becomes "Off".
                Case Else
                    Return "Off"
            End Select
            Return "Off"
        End Function

    End Class
End Namespace
