' Maps the V5211 edit-flag enumeration onto the V421 one, member by member by name.
Imports CDataObjectSourceV5211 = DRADEVIO.bt.psa.v4.DataObjectV5211
Imports CDataObjectDestV421 = DRADEVIO.bt.psa.v4.DataObjectV421

Namespace v5211toV421.Common
''' <summary>
''' 共通用のConvertクラス(1.1対応)
''' </summary>
''' <remarks></remarks>
Public Class CCommon
    ''' <summary>
    ''' 編集フラグを返す
    ''' </summary>
    ''' <param name="objEditFlag">編集フラグ</param>
    ''' <returns>編集フラグ</returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As CDataObjectSourceV5211.Device.Common.CEnumDefine.EEditFlag) As CDataObjectDestV421.Device.Common.CEnumDefine.EEditFlag
        ' Each of the seven listed members returns its same-named V421 member, so the mapping
        ' holds even if the two enumerations number their members differently; any other value
        ' falls through the Select and the function returns the default value of the V421
        ' enumeration.
        Select Case objEditFlag
            Case CDataObjectSourceV5211.Device.Common.CEnumDefine.EEditFlag.Modified : Return CDataObjectDestV421.Device.Common.CEnumDefine.EEditFlag.Modified
            Case CDataObjectSourceV5211.Device.Common.CEnumDefine.EEditFlag.Appended : Return CDataObjectDestV421.Device.Common.CEnumDefine.EEditFlag.Appended
            Case CDataObjectSourceV5211.Device.Common.CEnumDefine.EEditFlag.Deleted : Return CDataObjectDestV421.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case CDataObjectSourceV5211.Device.Common.CEnumDefine.EEditFlag.Registered : Return CDataObjectDestV421.Device.Common.CEnumDefine.EEditFlag.Registered
            Case CDataObjectSourceV5211.Device.Common.CEnumDefine.EEditFlag.NotRegistered : Return CDataObjectDestV421.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case CDataObjectSourceV5211.Device.Common.CEnumDefine.EEditFlag.OnError : Return CDataObjectDestV421.Device.Common.CEnumDefine.EEditFlag.OnError
            Case CDataObjectSourceV5211.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate : Return CDataObjectDestV421.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
    End Function
End Class
End Namespace
