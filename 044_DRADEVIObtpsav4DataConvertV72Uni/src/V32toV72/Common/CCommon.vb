' Helpers shared by the V32-to-V72 converters. GetEditFlag maps seven named edit-flag values of
' the older enum onto the values of the same name in the newer enum. ChengeBoolean turns optional
' flag text into a Boolean.
Option Strict On
Imports DSV32 = DRADEVIO.bt.psa.v3.DataObjectV32.Device
Imports DSV72 = DRADEVIO.bt.psa.v4.DataObjectV72.Device

Namespace V32toV72.Common
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As DSV32.Common.CEnumDefine.EEditFlag) As DSV72.Common.CEnumDefine.EEditFlag
            Dim enmEditFlag As DSV72.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case DSV32.Common.CEnumDefine.EEditFlag.Modified
                    Return DSV72.Common.CEnumDefine.EEditFlag.Modified
                Case DSV32.Common.CEnumDefine.EEditFlag.Appended
                    Return DSV72.Common.CEnumDefine.EEditFlag.Appended
                Case DSV32.Common.CEnumDefine.EEditFlag.Deleted
                    Return DSV72.Common.CEnumDefine.EEditFlag.Deleted
                Case DSV32.Common.CEnumDefine.EEditFlag.Registered
                    Return DSV72.Common.CEnumDefine.EEditFlag.Registered
                Case DSV32.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DSV72.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DSV32.Common.CEnumDefine.EEditFlag.OnError
                    Return DSV72.Common.CEnumDefine.EEditFlag.OnError
                Case DSV32.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DSV72.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            ' A source value outside the seven listed cases reaches this line. It returns the
            ' enum's default value, because enmEditFlag is never assigned.
            Return enmEditFlag
        End Function
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            Dim bParam As Boolean

            ' Empty text gives False. So does Nothing, because VB's string = treats Nothing as
            ' equal to "". Any other text goes to CBool, so "True", "False" and numeric text
            ' convert, for example "0" gives False. Other text makes CBool throw
            ' InvalidCastException.
            If strParam = "" Then
                bParam = False
            Else
                bParam = CBool(strParam)
            End If

            Return bParam
        End Function

    End Class
End Namespace
