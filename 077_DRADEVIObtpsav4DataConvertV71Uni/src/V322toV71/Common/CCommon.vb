' Translates V322 values into their V71 counterparts: an edit-state enum mapping and a
' text-to-Boolean conversion, both of which the user-authentication converter calls for the fields
' it copies.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common
Imports OCommon = DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common

Namespace V322toV71.Common
    Public Class CCommon

        ''' <summary>
        ''' 編集状態変換
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As CEnumDefine.EEditFlag) As OCommon.CEnumDefine.EEditFlag
            ' This variable is never assigned, so any source value not matched below returns the
            ' V71 enum's default value.
            Dim enmEditFlag As OCommon.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case CEnumDefine.EEditFlag.Modified
                    Return OCommon.CEnumDefine.EEditFlag.Modified
                Case CEnumDefine.EEditFlag.Appended
                    Return OCommon.CEnumDefine.EEditFlag.Appended
                Case CEnumDefine.EEditFlag.Deleted
                    Return OCommon.CEnumDefine.EEditFlag.Deleted
                Case CEnumDefine.EEditFlag.Registered
                    Return OCommon.CEnumDefine.EEditFlag.Registered
                Case CEnumDefine.EEditFlag.NotRegistered
                    Return OCommon.CEnumDefine.EEditFlag.NotRegistered
                Case CEnumDefine.EEditFlag.OnError
                    Return OCommon.CEnumDefine.EEditFlag.OnError
                Case CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return OCommon.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            Return enmEditFlag

        End Function

        ''' <summary>
        ''' 文字列→Boolean
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' In Visual Basic both empty text and Nothing compare equal to "", so a missing flag
            ' becomes False and never reaches CBool.
            If strParam = "" Then
                Return False

            Else
                ' CBool accepts "True" or "False" in any letter case, or numeric text where any
                ' nonzero value gives True; any other text throws InvalidCastException.
                Return CBool(strParam)

            End If

        End Function
    End Class
End Namespace
