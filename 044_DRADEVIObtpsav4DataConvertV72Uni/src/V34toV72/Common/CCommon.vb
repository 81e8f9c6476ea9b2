Namespace V34toV72.Common
Public Class CCommon
#Region " Method "

    ''' <summary>
    ''' V3.4 → V7.2の編集種別を取得します.
    ''' </summary>
    ''' <param name="objEditFlag">V3.4のEditFlag</param>
    ''' <returns>V7.2のEditFlag</returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As dataObjectV34.Device.Common.CEnumDefine.EEditFlag) _
            As dataObjectV72.Device.Common.CEnumDefine.EEditFlag

        ' Each of the seven listed V3.4 members maps to the V7.2 member of the same name. Any
        ' other value falls out of the Select without a Return, so the caller gets the V7.2 enum's
        ' default (zero) value.
        Select Case objEditFlag
            Case dataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                Return dataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
            Case dataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
                Return dataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended
            Case dataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return dataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case dataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                Return dataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered
            Case dataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return dataObjectV72.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case dataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError
                Return dataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnError
            Case dataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return dataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

    End Function

    ''' <summary>
    ''' V3.4 → V7.2のBoolean変換.
    ''' </summary>
    ''' <param name="strParam"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        ' Empty input returns False before CType. CType throws InvalidCastException for text it
        ' can't read as a Boolean or a number, such as "yes".
        If strParam = "" Then
            Return False
        Else
            Return CType(strParam, Boolean)
        End If
    End Function

#End Region

End Class
End Namespace
