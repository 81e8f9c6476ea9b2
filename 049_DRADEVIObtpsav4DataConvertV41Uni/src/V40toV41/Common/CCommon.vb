' Shared helpers that every V40-to-V41 converter uses. They map edit flags from the V40 enum to
' the V41 enum, and turn the V40 string flags into the Booleans the V41 objects expect.
Namespace V40toV41.Common
    Public Class CCommon

        ''' <summary>
        ''' Maps each of the seven V40 edit flags to the V41 member with the same name. A value
        ''' outside these seven falls through the Select, and the function then returns the enum's
        ''' zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV40.Device.Common.CEnumDefine.EEditFlag) As DataObjectV41.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag

                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate








            End Select
        End Function

        ''' <summary>
        ''' An empty string or Nothing gives False, because VB's "=" treats Nothing as "". Other
        ''' text goes through CBool: "True"/"false" in any case work, numeric text is True unless
        ''' zero ("0" gives False, "1" gives True), and anything else throws InvalidCastException.
        ''' </summary>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If (strParam = "") Then
                Return False
            End If
            Return CBool(strParam)
        End Function

    End Class
End Namespace
