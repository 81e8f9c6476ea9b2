' Shared helpers for V23-to-V64 conversion. One maps the V23 edit-flag enum to the V64 one member
' by member. The other turns a string into a Boolean, treating an empty value as False. Neither
' keeps state between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common

Namespace V23toV64.Common
    Public Class CCommon

        ''' <summary>
        ''' Each of the seven listed V23 flags maps to the V64 member of the same name, for example
        ''' Deleted to Deleted. A value matching no Case leaves the Select without a Return, and the
        ''' function then yields the default of its type, the zero value of the V64 EEditFlag.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag

            ' The unqualified v2 resolves through the enclosing DRADEVIO.bt.psa namespace. The
            ' bare CEnumDefine is the V64 one brought in by the Imports.
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function

        ''' <summary>数値の文字列をBoolenに変換する</summary>
        ''' <param name="strParam">文字列</param>
        ''' <returns>値</returns>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            'V23以前からコピーされる可能性のある項目
            If strParam = "" Then
                'String.Emptyで表現
                Return False
            Else
                ' CType on a String uses VB's Boolean conversion. "True" or "false" in any letter
                ' case give those values, and a numeric string gives False for zero and True
                ' otherwise, so "0" is False and "1" is True. Any other text throws
                ' InvalidCastException. A Nothing argument never gets here, since VB's = treats
                ' Nothing as equal to "".
                Return CType(strParam, Boolean)
            End If

        End Function

    End Class
End Namespace
