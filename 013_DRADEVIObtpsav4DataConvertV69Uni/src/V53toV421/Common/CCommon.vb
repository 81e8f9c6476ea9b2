' Translates an edit-state flag from the V53 enum to the V421 member of the same name, so the
' result does not depend on the two enums sharing underlying values.
Imports DataObjectV53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports DataObjectV421 = DRADEVIO.bt.psa.v4.DataObjectV421
Namespace V53toV421.Common
Public Class CCommon

    ''' <summary>
    ''' Deleted, Registered, Modified and Appended map to the same-named V421 member, and the first
    ''' matching Case wins. Any other input leaves result at the default value of the V421 enum.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag) As DataObjectV421.Device.Common.CEnumDefine.EEditFlag
        Dim result As New DataObjectV421.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                result = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                result = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                result = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                result = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                result = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                result = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                result = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered
        End Select
        Return result
    End Function


End Class
End Namespace
