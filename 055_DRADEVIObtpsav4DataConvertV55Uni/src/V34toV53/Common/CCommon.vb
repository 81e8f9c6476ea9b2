' Shared helpers for the V34-to-V53 converters: one maps the edit-state enum between the two
' object models member by member, and the other turns the text flags of the V34 objects into
' Booleans.
Namespace V34toV53.Common

    Public Class CCommon

        ''EditFlagEnumの変換
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag

            ' Never assigned, so it holds the V53 enum's zero value, which is what any unmatched
            ' V34 flag maps to.
            Dim EditFlag As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Case Else
                    Return EditFlag

            End Select

        End Function

        ''' <summary>
        ''' Booleanの文字列を変換する
        ''' 変換対象文字列が""の時false その他はBolean化する
        ''' </summary>
        ''' <param name="strParam">変換する文字</param>
        ''' <returns>ブール値</returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In Visual Basic a Nothing string also compares equal to "", so both Nothing and
            ' empty text yield False.
            If strParam = "" Then
                Return False
            Else
                ' CBool accepts True/False text in any case and numeric text, where nonzero is
                ' True: "1" gives True and "0" gives False. Any other text throws
                ' InvalidCastException.
                Return CBool(strParam)
            End If
        End Function


    End Class

End Namespace
