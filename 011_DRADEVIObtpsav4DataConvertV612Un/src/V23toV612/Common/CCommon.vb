' Shared helpers for V23→V612 conversion. One maps the V23 edit-flag enum onto the V612 one by
' member name; the other turns a string into a Boolean, treating an empty string as False.
Imports DRADEVIO.bt.psa.v2.DataObjectV23

Namespace V23toV612.Common

    Public Class CCommon
        ''' <summary>
        ''' Each of the seven listed V23 flags maps to the V612 member of the same name. Any other
        ''' value leaves the Select without a Return, so the function yields the enum's default,
        ''' underlying value 0.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) _
                                            As v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.OnError
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function

        ''' <summary>
        ''' An empty string gives False, and so does Nothing, which VB's = treats as equal to it.
        ''' Anything else goes to CBool: "True" or "false" in any case converts, numeric text
        ''' converts ("1" gives True, "0" gives False), and other text such as "yes" throws
        ''' InvalidCastException.
        ''' </summary>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function

    End Class

End Namespace
