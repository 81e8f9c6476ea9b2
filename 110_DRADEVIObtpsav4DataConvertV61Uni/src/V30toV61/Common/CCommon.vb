' Shared helpers that translate V30 values into V61 form. GetEditFlag maps the V30 edit-state enum
' onto the V61 enum member of the same name. ChengeBoolean turns the V30 string flags into
' Booleans, and is used by the other converters for every string-typed switch.
Namespace V30toV61.Common
    Public Class CCommon

#Region "列挙定数"
        ''' <summary>
        ''' 編集状況に変換
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag

            ' If no Case matches, this variable is never assigned, so the function returns the
            ' enum's default, zero-valued member.
            Dim enmEditFlag As v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
                    enmEditFlag = v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Appended
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
                    enmEditFlag = v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                    enmEditFlag = v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Modified
            End Select

            ' For example, V30 Deleted becomes V61 Deleted; a V30 value that no Case handles gives
            ' the V61 default value.
            Return enmEditFlag
        End Function
#End Region

        ''' <summary>
        ''' Boolean変換
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' The empty-string check must come before CBool, because CBool("") throws
            ' InvalidCastException. In VB, Nothing also compares equal to "", so a missing value
            ' returns False as well.
            If strParam = "" Then
                Return False
            End If
            ' CBool accepts "True" and "False" in any case, and numeric text, where "0" gives
            ' False and "1" gives True. Any other text throws InvalidCastException to the caller.
            Return CBool(strParam)

        End Function

    End Class
End Namespace
