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
            ' Maps by member name, not by numeric value, so the two enums may number their members
            ' differently.
            Select Case objEditFlag
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Add
                    Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Add
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Delete
                    Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Delete
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Update
                    Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Update
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.DiffIn
                    Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.DiffIn
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.DiffNotIn
                    Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.DiffNotIn
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Verify
                    Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Verify
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Check
                    Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Check
                ' Nothing in an enum-returning function yields the value 0, so an unlisted input
                ' comes back as 0 rather than as an error, indistinguishable from any member
                ' numbered 0.
                Case Else
                    Return Nothing
            End Select
        End Function

#End Region

    End Class
End Namespace
