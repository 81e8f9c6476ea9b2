' Maps a v60 edit flag to the v612 edit flag of the same name.
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common

Namespace V60toV612.Common
    ''' <summary>
    ''' Represents Common information about device
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        ''' Get Edit flag
        ''' </summary>
        ''' <param name="objEditFlag">Edit flag value</param>
        ''' <returns>Return Edit flag value</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As CEnumDefine.EEditFlag) As DataObjectV612.Device.Common.CEnumDefine.EEditFlag
            ' Each of the seven listed v60 members maps to its namesake by name, not by numeric
            ' value, so the two enums may number their members differently. A value that matches
            ' no Case leaves the Select without reaching a Return, and the function then returns
            ' the default of the v612 enum type, which is zero.
            Select Case objEditFlag
                Case CEnumDefine.EEditFlag.Modified
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified
                Case CEnumDefine.EEditFlag.Appended
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended
                Case CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case CEnumDefine.EEditFlag.Registered
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered
                Case CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case CEnumDefine.EEditFlag.OnError
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.OnError
                Case CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function
    End Class
End Namespace
