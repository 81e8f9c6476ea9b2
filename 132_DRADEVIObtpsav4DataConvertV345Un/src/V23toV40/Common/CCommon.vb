' Holds shared helpers for the V23-to-V40 conversion: an edit-flag mapper that translates a V23
' enum value to the V40 value of the same name, and a string-to-Boolean parser. Neither helper
' keeps any state, so they can be called in any order.
Imports DRADEVIO.bt.psa.v2

Namespace V23toV40.Common
    ''' <summary>
    ''' Common class can be called by other
    ''' But classes within this file only called in this file
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon

        ''' <summary>
        ''' Each listed V23 flag returns its same-named V40 flag at once. A V23 value that matches
        ''' no case leaves the Select and returns EditFlag, which is still Nothing, meaning the V40
        ''' enum's zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As DataObjectV40.Device.Common.CEnumDefine.EEditFlag
            Dim EditFlag As DataObjectV40.Device.Common.CEnumDefine.EEditFlag = Nothing
            Select Case objEditFlag

                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered

                    EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended

                    EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified

                    EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted

                    EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered

                    EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered

                    EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered

            End Select
            ' This line is reached only for unmatched input, because every matched case returns
            ' directly.
            Return EditFlag
        End Function

        ''' <summary>
        ''' Change from Dat Type String  to Data Type Boolean
        ''' </summary>
        ''' <param name="strParam">Data Type String</param>
        ''' <returns>Data Type Boolean</returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In VB a Nothing string also compares equal to "", so both null and empty input
            ' return Nothing, which this Boolean function yields as False.
            If strParam = "" Then
                Return Nothing
            End If
            ' CBool accepts "True" or "False" in any letter case, or numeric text, where zero
            ' gives False and any other number gives True. Any other text throws
            ' InvalidCastException.
            Return CBool(strParam)
        End Function
    End Class

End Namespace
