' Holds the helpers that the monochrome user-auth converters share: an edit-flag mapping and the
' rule that turns a copy or print function limit string into "All", "Off" or "". The track
' converter, the user converter and the auth-setting converter all send their copy and print
' limits through ConvertFunctionLimitForMonochrom.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common
Namespace AllTov5211Monochrom.Common
Public Class CCommon

    ''' <summary>
    ''' Maps each listed flag to the same member. A value that is not listed leaves _returnValue
    ''' unassigned, so the enum's default value is returned.
    ''' </summary>
    Public Overloads Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag
        Dim _returnValue As CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case CEnumDefine.EEditFlag.Modified
                _returnValue = CEnumDefine.EEditFlag.Modified
            Case CEnumDefine.EEditFlag.Appended
                _returnValue = CEnumDefine.EEditFlag.Appended
            Case CEnumDefine.EEditFlag.Deleted
                _returnValue = CEnumDefine.EEditFlag.Deleted
            Case CEnumDefine.EEditFlag.Registered
                _returnValue = CEnumDefine.EEditFlag.Registered
            Case CEnumDefine.EEditFlag.NotRegistered
                _returnValue = CEnumDefine.EEditFlag.NotRegistered
            Case CEnumDefine.EEditFlag.OnError
                _returnValue = CEnumDefine.EEditFlag.OnError
            Case CEnumDefine.EEditFlag.OnErrorDuplicate
                _returnValue = CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
        Return _returnValue
    End Function

    ''' <summary>
    ''' Nothing gives "", and "All" and "Off" pass through unchanged. "BlackOnly" becomes "All" when
    ''' bBlackToAll is True and "Off" otherwise, and any other string becomes "Off". For example,
    ''' ("BlackOnly", False) skips the inner If, leaves the Select and reaches the final Return
    ''' "Off".
    ''' </summary>
    Public Shared Function ConvertFunctionLimitForMonochrom(ByVal source As String, ByVal bBlackToAll As Boolean) As String
        If source Is Nothing Then
            Return ""
        End If
        Select Case source
            Case "All"
                Return source
            Case "BlackOnly"
                If bBlackToAll Then
                    Return "All"
                End If
            Case "Off"
                Return source
            Case Else
                Return "Off"
        End Select
        ' Only "BlackOnly" with bBlackToAll False gets here, because every other branch returns
        ' inside the Select.
        Return "Off"
    End Function

End Class
End Namespace
