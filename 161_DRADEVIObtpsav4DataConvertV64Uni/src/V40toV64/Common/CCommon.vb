' Maps V40 edit flags to their V64 counterparts, and turns V40 string flags into Booleans for the
' V40-to-V64 converters.
Namespace V40toV64.Common
    Public Class CCommon

#Region "Editフラグ"
        ''' <summary>
        ''' Editフラグ
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag
            ' Each listed V40 flag maps to the V64 member of the same name. A value not listed
            ' falls out of the Select, and the function then returns the V64 enum's zero value, as
            ' any VB function without a Return does.
            Select Case objEditFlag
                Case v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Modified
                Case v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Appended
                Case v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.OnError
                Case v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate







            End Select
        End Function
#End Region

        ''' <summary>
        ''' An empty string gives False, and so does Nothing, because VB's = treats Nothing as "".
        ''' Other text goes through CBool: "True" or "1" gives True, "False" or "0" gives False, and
        ''' text it cannot parse throws InvalidCastException.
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
