' Holds shared helpers for the V34 to V60 converters. One maps a V34 edit flag onto the V60 edit
' flag of the same name. The other turns the V34 string-typed switches into Booleans.
Imports CEnumDefineV60 = DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine
Imports CEnumDefine = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine

Namespace V34toV60.Common
    Public Class CCommon

        ''' <summary>
        ''' Each of the seven named V34 flags maps to the V60 member of the same name. Any other
        ''' value returns Nothing, which for an enum result becomes the V60 enum's zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As CEnumDefine.EEditFlag) As CEnumDefineV60.EEditFlag
            Select Case objEditFlag
                Case CEnumDefine.EEditFlag.Modified
                    Return CEnumDefineV60.EEditFlag.Modified
                Case CEnumDefine.EEditFlag.Appended
                    Return CEnumDefineV60.EEditFlag.Appended
                Case CEnumDefine.EEditFlag.Deleted
                    Return CEnumDefineV60.EEditFlag.Deleted
                Case CEnumDefine.EEditFlag.Registered
                    Return CEnumDefineV60.EEditFlag.Registered
                Case CEnumDefine.EEditFlag.NotRegistered
                    Return CEnumDefineV60.EEditFlag.NotRegistered
                Case CEnumDefine.EEditFlag.OnError
                    Return CEnumDefineV60.EEditFlag.OnError
                Case CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return CEnumDefineV60.EEditFlag.OnErrorDuplicate
                Case Else
                    Return Nothing
            End Select
        End Function

        ''' <summary>
        ''' VB's string comparison treats Nothing as equal to "", so both Nothing and an empty
        ''' string return False. Other text goes through CBool. For example, "True" or "false" parse
        ''' by name, "0" gives False and "5" gives True. Non-boolean, non-numeric text raises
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
