' Shared helpers for V521-to-V70 conversion. One translates edit flags between the two enum types,
' and the other normalises function-limit strings for monochrome devices.
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common
Imports C = DRADEVIO.bt.psa.v4.DataObjectV70
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine

Namespace V521toV70.Common
Public Class CCommon

#Region "EditFlagの変換"
    ''' <summary>
    ''' Maps each of the seven known V521 edit flags to the V70 member with the same name. Any other
    ''' value falls through to retEditFlag, which still holds the enum's zero default.
    ''' </summary>
    Public Overloads Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV521.Device.Common.CEnumDefine.EEditFlag) As C.Device.Common.CEnumDefine.EEditFlag
        Dim retEditFlag As C.Device.Common.CEnumDefine.EEditFlag

        Select Case objEditFlag
            Case EEditFlag.Modified
                Return C.Device.Common.CEnumDefine.EEditFlag.Modified
            Case EEditFlag.Appended
                Return C.Device.Common.CEnumDefine.EEditFlag.Appended
            Case EEditFlag.Deleted
                Return C.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case EEditFlag.Registered
                Return C.Device.Common.CEnumDefine.EEditFlag.Registered
            Case EEditFlag.NotRegistered
                Return C.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case EEditFlag.OnError
                Return C.Device.Common.CEnumDefine.EEditFlag.OnError
            Case EEditFlag.OnErrorDuplicate
                Return C.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

        Return retEditFlag
    End Function
#End Region

    ' Bug33299 Function ConvertFunctionLimitの変換関数
    ' sourceの値で分けて変換を行う
    '-----------------------------------------------------------------------------
    '	名称 :	 ConvertFunctionLimitForMonochrom 
    '	機能 :   ConvertFunctionLimitForMonochrom 
    '-----------------------------------------------------------------------------
    Public Shared Function ConvertFunctionLimitForMonochrom(ByVal source As String) As String
        ' A Nothing input returns before the Select Case, so the caller always gets a string back.
        If source Is Nothing Then
            Return ""
        End If

        ' Example: "BlackOnly" becomes "All", "All" and "Off" pass through unchanged, and any
        ' other text becomes "Off". On a monochrome device, black-only is therefore treated as
        ' full access.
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
