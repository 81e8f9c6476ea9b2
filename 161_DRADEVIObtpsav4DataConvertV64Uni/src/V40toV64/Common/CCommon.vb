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
            ' Maps each edit flag by name, one case per member. A value that matches none of these
            ' cases falls out of the Select, and the function then returns the V64 enum's default
            ' value.
            Select Case objEditFlag
                Case v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Add
                    Return v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Add

                Case v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Delete
                    Return v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Delete

                Case v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Edit
                    Return v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Edit

                Case v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.EnFixed
                    Return v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.EnFixed

                Case v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.DisFixed
                    Return v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.DisFixed

                Case v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.None
                    Return v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.None

                Case v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Del
                    Return v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Del

            End Select
        End Function
#End Region

        ''' <summary>
        ''' An empty string, and Nothing (which VB treats as equal to ""), gives False. Anything
        ''' else goes through CBool: "True" or "False" in any case, or a number where nonzero is
        ''' True. Other text throws InvalidCastException.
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
