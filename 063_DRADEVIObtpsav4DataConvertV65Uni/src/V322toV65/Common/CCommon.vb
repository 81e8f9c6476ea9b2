' Shared helpers for the V322-to-V65 conversion: one maps edit-state enum values member for member
' between the two object models, and the other turns the string flags of the V322 model into the
' Booleans of the V65 model.
Option Explicit On
Option Strict On

Imports System
Imports DRADEVIO.bt.psa.v4

Namespace V322toV65.Common
#Region "共通変換"

    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag) _
                                                                                              As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag

            ' Each listed V322 member maps to the V65 member of the same name; a value not listed
            ' falls out of the Select and the function returns the V65 enum's default value.
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV65.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV65.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV65.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function

        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' In VB, Nothing compares equal to "", so both an empty string and Nothing give False;
            ' any other text goes to CBool, which accepts "True" or "False" in any letter case or
            ' a number (nonzero gives True) and throws InvalidCastException for anything else.
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If

        End Function

    End Class

#End Region

End Namespace
