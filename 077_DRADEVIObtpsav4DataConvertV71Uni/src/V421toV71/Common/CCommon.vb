' Maps each v4.21 edit-flag value to the V71 edit-flag member of the same name, so record edit
' states survive the conversion.
Namespace V421toV71.Common
    Public Class CCommon
        ''' <summary>
        ''' Get Common EditFlag
        ''' </summary>
        ''' <param name="objEditFlag">Common EditFlag</param>
        ''' <returns>Edit flag</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV421.Device.Common.CEnumDefine.EEditFlag) As DataObjectV71.Device.Common.CEnumDefine.EEditFlag
            ' This stays unassigned and is returned only for a value outside the seven listed
            ' cases. It then holds the V71 enum's zero value.
            Dim result As DataObjectV71.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV71.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV71.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV71.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            ' Reached only when no case matched, for example a numeric value not defined in the
            ' v4.21 enum.
            Return result
        End Function
    End Class
End Namespace
