Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common
Namespace AllTov5211Monochrom.Common
Public Class CCommon

    ''' <summary>
    ''' Maps each listed edit flag to the member of the same name; any other value returns the
    ''' enum's zero value.
    ''' </summary>
    Public Overloads Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag
        Dim _returnValue As CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case CEnumDefine.EEditFlag.nochg
                _returnValue = CEnumDefine.EEditFlag.nochg
            Case CEnumDefine.EEditFlag.del
                _returnValue = CEnumDefine.EEditFlag.del
            Case CEnumDefine.EEditFlag.Add
                _returnValue = CEnumDefine.EEditFlag.Add
            Case CEnumDefine.EEditFlag.Chg
                _returnValue = CEnumDefine.EEditFlag.Chg
            Case CEnumDefine.EEditFlag.InLock
                _returnValue = CEnumDefine.EEditFlag.InLock
            Case CEnumDefine.EEditFlag.ForceDel
                _returnValue = CEnumDefine.EEditFlag.ForceDel
            Case CEnumDefine.EEditFlag.ChgAdd
                _returnValue = CEnumDefine.EEditFlag.ChgAdd
        End Select
        Return _returnValue
    End Function

    ''' <summary>
    ''' Normalizes a function limit for monochrome: "All" and "Off" pass through, "BlackOnly"
    ''' becomes "All" only when bBlackToAll is set, and anything else becomes "Off".
    ''' </summary>
    Public Shared Function ConvertFunctionLimitForMonochrom(ByVal source As String, ByVal bBlackToAll As Boolean) As String
        ' Nothing yields an empty string, not "Off".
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
        Return "Off"
    End Function

End Class
End Namespace
