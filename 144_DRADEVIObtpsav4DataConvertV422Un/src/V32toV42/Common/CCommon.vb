' Holds small helpers for the v3 to v4 conversions. One maps the v3 edit flag onto the v4.2 edit
' flag of the same name. The other turns a text setting into a Boolean, treating an empty string
' as False.
Imports SourceFlag = DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag
Imports DestFlag = DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag

Namespace V32toV42.Common

    Public Class CCommon

        ''' <summary>
        ''' Each listed v3 flag maps to the v4.2 flag of the same name. A value outside the listed
        ''' cases leaves editFlag unassigned, so the destination enum's zero value is returned.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As SourceFlag) As DestFlag
            Dim editFlag As DestFlag

            Select Case objEditFlag
                Case SourceFlag.Modified
                    editFlag = DestFlag.Modified
                Case SourceFlag.Appended
                    editFlag = DestFlag.Appended
                Case SourceFlag.Deleted
                    editFlag = DestFlag.Deleted
                Case SourceFlag.Registered
                    editFlag = DestFlag.Registered
                Case SourceFlag.NotRegistered
                    editFlag = DestFlag.NotRegistered
                Case SourceFlag.OnError
                    editFlag = DestFlag.OnError
                Case SourceFlag.OnErrorDuplicate
                    editFlag = DestFlag.OnErrorDuplicate
            End Select

            Return editFlag
        End Function

        ''' <summary>
        ''' VB's string = treats Nothing as equal to "", so Nothing also yields False. Other text
        ''' goes to CBool, which accepts "True" or "False" in any case or a numeric string ("0"
        ''' gives False, "1" gives True) and throws InvalidCastException for anything else.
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
