Namespace V34toV422.Common
Public Class CCommon

    ''' <summary>
    ''' Maps each V34 edit flag to the V422 member of the same name; a value outside these seven
    ''' returns the V422 enum's default value.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV34.Device.Common.CEnumDefine.EEditFlag) As DataObjectV422.Device.Common.CEnumDefine.EEditFlag

        Dim retEditFlag As DataObjectV422.Device.Common.CEnumDefine.EEditFlag

        Select Case objEditFlag
            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Add
                retEditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Add
            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Delete
                retEditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Delete
            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Update
                retEditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Update
            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NoAction
                retEditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.NoAction
            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Reserved1
                retEditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Reserved1
            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Reserved2
                retEditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Reserved2
            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Reserved3
                retEditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Reserved3
        End Select

        Return retEditFlag

    End Function

    ''' <summary>
    ''' An empty or Nothing string gives False; any other text goes through CBool, which accepts
    ''' "True", "False" or a number and throws InvalidCastException otherwise.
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
