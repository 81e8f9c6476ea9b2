' Maps a V30 edit flag onto the V23 edit flag with the same member name, so conversion code can
' carry an item's edit state from the V30 model into the V23 model.
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23

Namespace V30toV23.Common
    Public Class CCommon

        ''' <summary>
        ''' Convert EEditFlag from V30 to V23
        ''' </summary>
        ''' <param name="objEditFlag">Edit flag by type V30</param>
        ''' <returns>Edit flag by type V23</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV30.Device.Common.CEnumDefine.EEditFlag) As DataObjectV23.Device.Common.CEnumDefine.EEditFlag
            Dim objResult As DataObjectV23.Device.Common.CEnumDefine.EEditFlag
            ' Matching is by member name, not by numeric value, so V30 Deleted yields V23 Deleted
            ' even if the two enums number their members differently.
            Select Case objEditFlag
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                ' objResult is never assigned, so any V30 value outside the seven listed members
                ' comes back as the V23 enum's default, the member whose value is zero.
                Case Else
                    Return objResult
            End Select
        End Function

    End Class
End Namespace
