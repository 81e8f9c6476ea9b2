' Shared helpers for the V23-to-V62 converters. One maps a V23 edit flag onto the V62 edit flag
' member of the same name. The other turns a setting string into a Boolean, treating an empty
' string as False. Both are stateless.
Imports System
Imports System.IO
Imports Microsoft.VisualBasic

Namespace V23toV62.Common
    '/*----------------------------------------------------------------------------*/
    '/* FILE NAME   : CCommon.vb                                                   */
    '/*                                                               .NET 2010/12/13*/
    '/* EditFlag変換処理                                                           */
    '/*----------------------------------------------------------------------------*/
    Public Class CCommon
        ''' <summary>
        ''' Maps each of the seven listed V23 edit flags to the V62 member of the same name. The
        ''' match is by name in the Select Case, not by numeric value, so the two enums may number
        ''' their members differently.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) _
            As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag
            Dim _retEditFlag As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                ' Any V23 value not listed above falls through to here and ends at the final
                ' Return.
                Case Else
            End Select

            ' Reached only for unlisted values. _retEditFlag was never assigned, so it holds the
            ' enum's default zero value, which may or may not be a named member.
            Return _retEditFlag
        End Function

        ''' <summary>
        ''' Converts a setting string to a Boolean with the standard VB conversion rules.
        ''' </summary>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In VB, Nothing compares equal to "", so both an empty string and Nothing return
            ' False.
            If strParam = "" Then
                Return False
            End If

            ' CBool accepts "True" or "False" in any letter case, and numeric text such as "0",
            ' which gives False, or "1", which gives True. Any other text, such as "yes", raises
            ' InvalidCastException.
            Return CBool(strParam)
        End Function

    End Class


End Namespace
