' Shared helpers for the V30-to-V53 conversion: one maps edit-flag enum values between the two
' versions by name, the other turns stored text flags into Booleans.
Imports EditFlag = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag

Namespace V30toV53.Common
    Public Class CCommon
        ''' <summary>
        ''' Each listed V30 flag maps to the V53 member of the same name; any other value matches no
        ''' Case, so the function ends without Return and yields the enum's zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag) As EditFlag
            Select Case objEditFlag
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified : Return EditFlag.Modified
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended : Return EditFlag.Appended
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted : Return EditFlag.Deleted
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered : Return EditFlag.Registered
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NotRegistered : Return EditFlag.NotRegistered
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnError : Return EditFlag.OnError
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate : Return EditFlag.OnErrorDuplicate
            End Select
        End Function
        ''' <summary>
        ''' Nothing also equals "" in VB, so both give False; other text goes through CBool, which
        ''' throws InvalidCastException when the text is neither a number nor True or False.
        ''' </summary>
        Public Shared Function ChengeBoolean(strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function
    End Class
End Namespace
