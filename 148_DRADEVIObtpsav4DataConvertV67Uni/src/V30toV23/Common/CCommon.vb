Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23

Namespace V30toV23.Common
    ''' <summary>
    ''' Maps V30 edit flags to V23 by member name, not by numeric value, so the two enums can number
    ''' their members differently.
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        ''' Convert EEditFlag from V30 to V23
        ''' </summary>
        ''' <param name="objEditFlag">Edit flag by type V30</param>
        ''' <returns>Edit flag by type V23</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV30.Device.Common.CEnumDefine.EEditFlag) As DataObjectV23.Device.Common.CEnumDefine.EEditFlag
            Dim objResult As DataObjectV23.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Add
                    Return DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Add
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.None
                    Return DataObjectV23.Device.Common.CEnumDefine.EEditFlag.None
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Edit
                    Return DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Edit
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Delete
                    Return DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Delete
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Copy
                    Return DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Copy
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Move
                    Return DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Move
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Error
                    Return DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Error
                ' A V30 flag with no matching case returns objResult, which is never assigned and
                ' so holds the V23 enum's zero value.
                Case Else
                    Return objResult
            End Select
        End Function

    End Class
End Namespace
