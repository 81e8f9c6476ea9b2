Namespace V41toV34.Common
''' <summary>
''' Shared helpers for the 4.1 to 3.4 conversion.
''' </summary>
Public Class CCommon

#Region "Datamember"

#End Region

#Region "Public　Method"

#Region "PSA-->ROM"
    ''' <summary>
    ''' Maps each flag by member name, not by numeric value, so the two enums may number their
    ''' members differently.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV41.Device.Common.CEnumDefine.EEditFlag) As DataObjectV34.Device.Common.CEnumDefine.EEditFlag
        ' A value not listed here falls through, and the function returns the 3.4 enum's default
        ' value, zero.
        Select Case objEditFlag
            Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Add
                Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Add
            Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Delete
                Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Delete
            Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Edit
                Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Edit
            Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.None
                Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.None
            Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Pending
                Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Pending
            Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Initialize
                Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Initialize
            Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Confirm
                Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Confirm
        End Select
    End Function
#End Region


#End Region

End Class
End Namespace
