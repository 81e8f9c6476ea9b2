' Maps a V42 edit-state enum value onto the V53 member of the same name, with one Case for each of
' the seven listed states.
Namespace V42toV53.Common

''' <summary>
''' 端末用変換クラス
''' </summary>
''' <remarks></remarks>
Public Class CCommon

    ''' <summary>
    ''' EditFlagの変換
    ''' </summary>
    ''' <param name="objEditFlag"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV42.Device.Common.CEnumDefine.EEditFlag) _
    As DataObjectV53.Device.Common.CEnumDefine.EEditFlag

        ' The mapping is by member name, not by numeric value. A value outside the seven listed
        ' falls out of the Select, and the function then returns the default value of the V53 enum
        ' type.
        Select Case objEditFlag
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

    End Function


End Class

End Namespace
