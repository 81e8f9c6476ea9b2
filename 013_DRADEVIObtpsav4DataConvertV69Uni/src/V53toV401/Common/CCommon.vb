' Maps a v53 edit-state flag to the v401 flag of the same name, with one case for each known
' member.
Namespace V53toV401.Common
    Public Class CCommon


#Region "Methods"
        ''' <summary>
        ''' Convert EditFlag from v53 to v401
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag) As DataObjectV401.Device.Common.CEnumDefine.EEditFlag
            ' Each of the seven recognised v53 members returns its same-named v401 counterpart.
            ' The mapping goes by name, not by underlying number.
            Select Case objEditFlag
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Case Else
                    ' Any other value reaches Case Else. Return Nothing in a function typed as an
                    ' enum yields that enum's default (zero) value, which need not be one of the
                    ' seven listed members.
                    Return Nothing
            End Select
        End Function

#End Region

    End Class
End Namespace
