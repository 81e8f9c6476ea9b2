Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common

Namespace V521toV69.Common
    Public Class CCommon

        ''' <summary>
        ''' Maps each edit flag by name. Any value not listed falls out of the Select and returns
        ''' the enum's default (0).
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As CEnumDefine.EEditFlag) As DataObjectV69.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case CEnumDefine.EEditFlag.Add
                    Return CEnumDefine.EEditFlag.Add
                Case CEnumDefine.EEditFlag.Confirm
                    Return CEnumDefine.EEditFlag.Confirm
                Case CEnumDefine.EEditFlag.Delete
                    Return CEnumDefine.EEditFlag.Delete
                Case CEnumDefine.EEditFlag.Edit
                    Return CEnumDefine.EEditFlag.Edit
                Case CEnumDefine.EEditFlag.Follow
                    Return CEnumDefine.EEditFlag.Follow
                Case CEnumDefine.EEditFlag.Lock
                    Return CEnumDefine.EEditFlag.Lock
                Case CEnumDefine.EEditFlag.Unlock
                    Return CEnumDefine.EEditFlag.Unlock
            End Select

        End Function

        ''' <summary>
        ''' "BlackOnly" widens to "All", while "All" and "Off" pass through unchanged. Any other
        ''' text becomes "Off", but Nothing gives an empty string rather than "Off".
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
                Case "Off"
                    Return source
                Case Else
                    Return "Off"
            End Select
        End Function

    End Class
End Namespace
