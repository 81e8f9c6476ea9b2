' Translates an edit-state flag from the V4.01 device data model into the matching V4.1 flag, so
' converters of other V4.01 objects can carry edit state across versions.
Option Strict On
Imports SrcCommon = DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Imports DestCommon = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common


Namespace V401toV41.Common

''' <summary>
''' 変換関連を定義するクラス
''' </summary>
''' <remarks></remarks>
Public Class CCommon

    ''' <summary>
    ''' EditFlagの列挙体を返す
    ''' </summary>
    ''' <param name="objEditFlag"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As SrcCommon.CEnumDefine.EEditFlag) As DestCommon.CEnumDefine.EEditFlag

        ' Each of the seven listed flags maps to the destination member with the same name, not
        ' the same number, so the result holds even if the two enums number their members
        ' differently; an unlisted value falls through and yields the destination enum's default
        ' (zero) value.
        Select Case objEditFlag
            Case SrcCommon.CEnumDefine.EEditFlag.Modified
                Return DestCommon.CEnumDefine.EEditFlag.Modified
            Case SrcCommon.CEnumDefine.EEditFlag.Appended
                Return DestCommon.CEnumDefine.EEditFlag.Appended
            Case SrcCommon.CEnumDefine.EEditFlag.Deleted
                Return DestCommon.CEnumDefine.EEditFlag.Deleted
            Case SrcCommon.CEnumDefine.EEditFlag.Registered
                Return DestCommon.CEnumDefine.EEditFlag.Registered
            Case SrcCommon.CEnumDefine.EEditFlag.NotRegistered
                Return DestCommon.CEnumDefine.EEditFlag.NotRegistered
            Case SrcCommon.CEnumDefine.EEditFlag.OnError
                Return DestCommon.CEnumDefine.EEditFlag.OnError
            Case SrcCommon.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DestCommon.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

    End Function

End Class

End Namespace
