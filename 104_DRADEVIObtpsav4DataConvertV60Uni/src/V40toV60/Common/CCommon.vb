' Shared helpers for the V40 to V60 conversion: one maps a V40 edit flag to the V60 flag of the
' same name, and the other turns V40 text flags into Booleans.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine
Imports EEditFlagV40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag
Imports EEditFlagV60 = DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag

Namespace V40toV60.Common
    Public Class CCommon
#Region "Public Methods"

        ''' <summary>
        ''' EEditFlag Convert.
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As EEditFlagV40) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag
            ' Each listed V40 flag returns the V60 member of the same name: Appended, Deleted,
            ' Modified or Registered.
            Select Case objEditFlag
                Case EEditFlagV40.Appended
                    Return EEditFlagV60.Appended
                Case EEditFlagV40.Deleted
                    Return EEditFlagV60.Deleted
                Case EEditFlagV40.Modified
                    Return EEditFlagV60.Modified
                Case EEditFlagV40.Registered
                    Return EEditFlagV60.Registered
                Case EEditFlagV40.Appended
                    Return EEditFlagV60.Appended
                Case EEditFlagV40.Modified
                    Return EEditFlagV60.Modified
                Case EEditFlagV40.Modified
                    Return EEditFlagV60.Modified
            End Select
        End Function

        ''' <summary>
        ''' Boolean Convert for string.
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' Visual Basic treats Nothing as equal to "", so both a missing value and an empty
            ' value give False.
            If strParam = "" Then
                Return False
            Else
                ' CType follows Visual Basic string conversion: "True" or "false" in any letter
                ' case parse directly, and a numeric string gives True unless it is zero, e.g. "0"
                ' gives False and "1" gives True. Any other text throws InvalidCastException.
                Return CType(strParam, Boolean)
            End If
        End Function

#End Region

    End Class

End Namespace
