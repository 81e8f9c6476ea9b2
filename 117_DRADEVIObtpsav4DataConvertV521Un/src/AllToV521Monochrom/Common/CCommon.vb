' Shared helpers for the V521 monochrome conversion: an edit-flag pass-through, and the mapping
' that rewrites a copy, print or send limit value into one the monochrome model takes.
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common
Namespace AllToV521Monochrom.Common
    ''' -------------------------------------------------------------------------
    ''' <summary>
    '''     対象モデルV521 For Color復帰データの共通処理
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    ''' -------------------------------------------------------------------------
    Public Class CCommon

        ''' -------------------------------------------------------------------------
        ''' <summary>
        '''     EditFlagのセット
        ''' </summary>
        ''' <param name="objEditFlag">編集フラグ</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        ''' -------------------------------------------------------------------------
        Public Shared Function GetEditFlag(ByVal objEditFlag As CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag

            ' Each of the seven listed flags comes back unchanged. A value outside them falls out
            ' of the Select and the function returns the enum's default, which is zero.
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
        ''' Called by the UserAuth converters for each "2" function limit. bBlackToAll decides
        ''' whether a black-only limit widens to "All" or closes to "Off".
        ''' </summary>
        Public Shared Function ConvertFunctionLimitForMonochrom(ByVal source As String, ByVal bBlackToAll As Boolean) As String
            If source Is Nothing Then
                ' A missing value gives "" rather than "Off", so an unset limit stays unset.
                Return ""
            End If
            Select Case source
                Case "All"
                    Return source
                Case "BlackOnly"
                    ' For example, "BlackOnly" with bBlackToAll True gives "All", and with False
                    ' gives "Off".
                    If bBlackToAll Then
                        Return "All"
                    End If
                    Return "Off"
                Case "Off"
                    Return source
                Case Else
                    ' Matching is exact, so "blackonly", "ALL" or "" all land here and become
                    ' "Off".
                    Return "Off"
            End Select
        End Function


    End Class

End Namespace
