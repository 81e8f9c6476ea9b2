' Translates V2.3 values into V3.2 form through two stateless shared helpers: one maps each
' edit-flag member to the V3.2 member of the same name, the other turns a stored string into a
' Boolean, reading empty text as False.
Option Explicit On
Option Strict On
Imports System.Xml.Serialization

Namespace V23toV32.Common

    ''' <summary>
    ''' Common Class
    ''' </summary>
    Public Class CCommon

#Region " Functions "

        ''' <summary>
        ''' Get EditFlag
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) _
         As psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag

            ' Each case maps by member name, not by underlying number; any value outside these
            ' seven falls through, and the function then returns the V3.2 enum's zero default.
            Select Case objEditFlag
                Case psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                Case psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended
                Case psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
                Case psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnError
                Case psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function

        ''' <summary>
        ''' change "" or "True" to False or True
        ''' </summary>
        ''' <param name="strParam">Value of BooleanType</param>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            Dim b As Boolean
            ' VB string equality treats Nothing as "", so a null parameter also yields False here.
            If strParam = "" Then
                b = False
            Else
                ' CType accepts "True" or "False" in any letter case and numeric text, where
                ' nonzero gives True; any other text throws InvalidCastException.
                b = CType(strParam, Boolean)
            End If
            Return b
        End Function

#End Region

    End Class
End Namespace
