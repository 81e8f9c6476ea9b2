' Holds two small helpers for the 2.3-to-6.9 conversion. One maps a 2.3 edit flag to the 6.9 flag
' of the same name; the other turns a text value into a Boolean.
Imports DRADEVIO.bt.psa.v4.dataobjectV69.Device.Common.CEnumDefine

Namespace V23toV69.Common
    Public Class CCommon

        ''' <summary>
        ''' Get Edited Flag
        ''' </summary>
        ''' <param name="objEditFlag">Edited Flag</param>
        ''' <returns>Edited Flag</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As v4.dataobjectV69.Device.Common.CEnumDefine.EEditFlag
            Dim _EditFlag As v4.dataobjectV69.Device.Common.CEnumDefine.EEditFlag
            ' Select Case runs only the first Case that matches, so each listed 2.3 flag maps to
            ' the 6.9 member of the same name; for example, Appended gives Appended. A value that
            ' matches no Case leaves _EditFlag at its default of zero.
            Select Case objEditFlag
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                    _EditFlag = dataobjectV69.Device.Common.CEnumDefine.EEditFlag.Modified
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
                    _EditFlag = dataobjectV69.Device.Common.CEnumDefine.EEditFlag.Appended
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                    _EditFlag = dataobjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                    _EditFlag = dataobjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                    _EditFlag = dataobjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
                    _EditFlag = dataobjectV69.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                    _EditFlag = dataobjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
            End Select
            Return _EditFlag
        End Function

        ''' <summary>
        ''' Convert a string value to Boolean
        ''' </summary>
        ''' <param name="strParam">string value</param>
        ''' <returns>Boolean value</returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In Visual Basic a Nothing string also compares equal to "" here, so both cases
            ' return Nothing, which a Boolean function gives back as False.
            If strParam = "" Then
                Return Nothing
            Else
                ' CBool accepts "True" or "False" in any letter case, as well as numeric text. So
                ' "True" gives True and "0" gives False, while any other text throws
                ' InvalidCastException.
                Return CBool(strParam)
            End If
        End Function

    End Class
End Namespace
