' Maps V23 shared values to their V41 counterparts: the edit-state enumeration, and a string used
' as a Boolean.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine
Imports V41 = DRADEVIO.bt.psa.v4.DataObjectV41

Namespace V23toV41.Common
    Public Class CCommon

#Region "Conversion Create/Edit/Delete flag"

        ''' <summary>
        ''' The value is matched by member name, not by numeric value. A member not listed falls out
        ''' of the Select Case with no Return, so the function yields the V41 enum's default zero
        ''' value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As EEditFlag) As V41.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case EEditFlag.Modified
                    Return V41.Device.Common.CEnumDefine.EEditFlag.Modified
                Case EEditFlag.Appended
                    Return V41.Device.Common.CEnumDefine.EEditFlag.Appended
                Case EEditFlag.Deleted
                    Return V41.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case EEditFlag.Registered
                    Return V41.Device.Common.CEnumDefine.EEditFlag.Registered
                Case EEditFlag.NotRegistered
                    Return V41.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case EEditFlag.OnError
                    Return V41.Device.Common.CEnumDefine.EEditFlag.OnError
                Case EEditFlag.OnErrorDuplicate
                    Return V41.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

        ''' <summary>
        ''' An empty string, or Nothing, which Visual Basic compares equal to "", gives False.
        ''' </summary>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                ' Any other text is converted implicitly by Visual Basic: "True" or "false" parse
                ' by name, and numeric text such as "0" gives False while "1" gives True. Other
                ' text raises InvalidCastException.
                Return strParam
            End If

        End Function
#End Region

    End Class

End Namespace
