' Translates edit flags between the 5.4 and 6.9 object models with one shared lookup that pairs
' each listed 5.4 member, Appended, Registered, Deleted or Modified, with the 6.9 member of the
' same name.
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common

Namespace V54toV69.Common
''' <summary>
''' Present class CCommon
''' </summary>
    Public Class CCommon
    ''' <summary>
    ''' Get Edit Flag value
    ''' </summary>
    ''' <param name="objEditFlag">Edit Flag value to get</param>
    ''' <returns>EditFlagSet value version 5.4</returns>
    ''' <remarks>Edit Flag value version 6</remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag
        ' objResult starts at the enumeration's default zero value, and that value is what comes
        ' back for any input that no case matches.
        Dim objResult As CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended
                objResult = CEnumDefine.EEditFlag.Appended
            Case v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Registered
                objResult = CEnumDefine.EEditFlag.Registered
            Case v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Deleted
                objResult = CEnumDefine.EEditFlag.Deleted
            Case v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Registered
                objResult = CEnumDefine.EEditFlag.Registered
            Case v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified
                objResult = CEnumDefine.EEditFlag.Modified
            Case v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Registered
                objResult = CEnumDefine.EEditFlag.Registered
            Case v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Registered
                objResult = CEnumDefine.EEditFlag.Registered
        End Select
        ' The caller gets either a mapped member or the default. No exception is raised for a
        ' value outside the listed cases.
        Return objResult
    End Function
End Class
End Namespace
