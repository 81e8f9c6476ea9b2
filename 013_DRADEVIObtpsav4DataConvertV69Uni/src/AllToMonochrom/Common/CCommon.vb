' Supplies two helpers for the AllToMonochrom update classes. GetEditFlag hands back the same
' edit-flag member it receives. ConvertFunctionLimitForMonochrom maps a function-limit string onto
' "All", "Off", or "" for Nothing. CAuthSetting, CTrack and CUser call the string helper once per
' limit field, each time passing the same Boolean option.
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common

Namespace AllToMonochrom.Common
    ''' <summary>
    ''' 共通処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon


        ''' <summary>
        ''' 編集FLG取得
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag
            ' Each of the seven listed members maps to itself. Any other value leaves the Select
            ' without a Return, so the function yields the enum's default (zero) value.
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

        ''' <summary>
        ''' フルカラーフラグからモノクロフラグに変換する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="bBlackToAll"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertFunctionLimitForMonochrom(ByVal source As String, ByVal bBlackToAll As Boolean) As String
            ' Nothing is answered with an empty string before the Select is reached, so it never
            ' turns into "Off".
            If source Is Nothing Then
                Return ""
            End If
            Select Case source
                Case "All"
                    Return source
                Case "BlackOnly"
                    ' With bBlackToAll False, "BlackOnly" leaves the Select and reaches the final
                    ' Return. So ("BlackOnly", True) gives "All" and ("BlackOnly", False) gives
                    ' "Off".
                    If bBlackToAll = True Then
                        Return "All"
                    End If
                Case "Off"
                    Return source
                Case Else
                    ' Any other text, including an empty string, becomes "Off".
                    Return "Off"
            End Select
            Return "Off"
        End Function

    End Class
End Namespace
