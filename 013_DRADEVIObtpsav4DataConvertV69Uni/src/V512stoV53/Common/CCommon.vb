Namespace V512stoV53.Common
''' <summary>
''' Conversion helpers shared by the format converters.
''' </summary>
Public Class CCommon
    ''' <summary>
    ''' Maps each edit flag by member name, not by numeric value, so the two enums may number their
    ''' members differently.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV512s.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
        Dim re As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Edited
                re = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Edited
            Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.None
                re = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.None
            Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Delete
                re = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Delete
            Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Overwrite
                re = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Overwrite
            Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Add
                re = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Add
            Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Copy
                re = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Copy
            Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Move
                re = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Move
        End Select
        ' A source value not listed above leaves re unassigned, so it returns the zero value of
        ' the newer enum.
        Return re
    End Function
    
End Class
End Namespace
