Namespace V40toV53.Common
Public Class CCommon
    ''' <summary>
    ''' Geteditflag function
    ''' </summary>
    ''' <param name="objEditFlag"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV40.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag

        ' Each flag is matched by name, not by numeric value, so the two enums may number their
        ' members differently.
        Select Case objEditFlag
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Update
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Update
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.None
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.None
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Add
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Add
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Delete
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Delete
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Complete_Update
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Complete_Update
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Complete_Add
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Complete_Add
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Complete_Delete
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Complete_Delete
            ' Any other value, such as an undefined integer cast to the enum, maps to the enum's
            ' zero value.
            Case Else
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
        ' In VB, Nothing compares equal to "", so both Nothing and empty give False without
        ' reaching CBool.
        If strParam = "" Then
            Return False
        End If

        ' Takes "True"/"False" in any case, or a number ("0" gives False, "5" gives True). Any
        ' other text throws InvalidCastException.
        Return CBool(strParam)
    End Function

#End Region

End Class
End Namespace
