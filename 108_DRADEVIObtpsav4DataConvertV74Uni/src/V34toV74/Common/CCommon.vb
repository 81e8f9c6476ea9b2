' Translates V3.4 data-object values into their V7.4 forms: an edit-flag enum mapping and a
' string-to-Boolean conversion that the user-auth converter calls for each text switch. Both
' methods are shared and keep no state, so they can be called in any order.
Namespace V34toV74.Common
    Public Class CCommon

        ''' <summary>
        ''' Get EditFlag for DataObject.(V3.4 to V7.4)
        ''' </summary>
        '''<param name="objEditFlag">The object for V3.4 EditFlag</param>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV34.Device.Common.CEnumDefine.EEditFlag) As DataObjectV74.Device.Common.CEnumDefine.EEditFlag

            ' Each of the seven V3.4 edit flags maps to the V7.4 member of the same name; a value
            ' matching no case falls out of the Select, and the function then returns the V7.4
            ' enum's default value.
            Select Case objEditFlag
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function

        ''' <summary>
        ''' Change String to Boolean fo DataObject.
        ''' </summary>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' An empty string gives False, and because VB compares Nothing equal to "", a Nothing
            ' string gives False too.
            If strParam = "" Then
                Return False
            Else
                ' CBool accepts "True" or "False" in any letter case and numeric text, where "0"
                ' gives False and any other number True; any other text throws
                ' InvalidCastException.
                Return CBool(strParam)
            End If

        End Function

    End Class
End Namespace
