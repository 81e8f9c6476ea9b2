' Holds shared helpers for the V40 to V53 conversion: one maps the edit flag enum between
' versions, and one turns setting text into a Boolean.
Namespace V40toV53.Common
Public Class CCommon
    ''' <summary>
    ''' Geteditflag function
    ''' </summary>
    ''' <param name="objEditFlag"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV40.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag

        ' Each named V40 flag maps to the V53 member of the same name, so the numeric values of
        ' the two enums need not match.
        Select Case objEditFlag
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            Case Else
                ' Any other value, such as one outside the named members, returns the V53 enum's
                ' default, which is the value zero.
                Return New DataObjectV53.Device.Common.CEnumDefine.EEditFlag
        End Select

    End Function


#Region "Change Data"

    ''' <summary>
    ''' ChengeBoolean function
    ''' </summary>
    ''' <param name="strParam"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        ' Nothing also compares equal to an empty string in Visual Basic, so a missing value
        ' returns False too.
        If strParam = "" Then
            Return False
        End If

        ' CBool accepts True or False in any letter case, or a number. For example, "0" gives
        ' False and "1" gives True; other text throws InvalidCastException.
        Return CBool(strParam)
    End Function

#End Region

End Class
End Namespace
