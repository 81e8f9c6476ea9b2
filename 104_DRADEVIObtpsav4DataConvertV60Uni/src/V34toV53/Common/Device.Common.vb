' Holds small shared helpers that the V34-to-V53 converters call for edit flags and for boolean
' values stored as strings.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common

Namespace V34toV53.Common

Public Class CCommon
    ''' <summary>
    ''' Maps each V34 edit flag to the V53 member of the same name; an unlisted value falls through
    ''' the Select and returns zero, the enum's default.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case CEnumDefine.EEditFlag.Modified
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
            Case CEnumDefine.EEditFlag.Appended
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
            Case CEnumDefine.EEditFlag.Deleted
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case CEnumDefine.EEditFlag.Registered
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
            Case CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case CEnumDefine.EEditFlag.OnError
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
            Case CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate

        End Select
    End Function

    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        ' Nothing compares equal to an empty string in VB, so both give False; CBool then takes
        ' True or False in any case or a number (nonzero is True), and throws InvalidCastException
        ' on anything else.
        If strParam = "" Then
            Return False
        End If
        Return CBool(strParam)
    End Function

End Class
End Namespace
