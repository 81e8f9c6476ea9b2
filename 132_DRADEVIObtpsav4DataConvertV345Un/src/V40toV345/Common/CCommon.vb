' Holds shared helpers that the V40-to-V345 converters use for values whose types differ between
' the two versions. The edit-state enum is mapped member by member onto the V345 enum, and string
' flags are turned into Booleans. Because of the imported V40 namespace, the unqualified
' CEnumDefine refers to the V40 enum, while the V345 enum is written out in full.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common

Namespace V40toV345.Common

Public Class CCommon

#Region "◆EditFlagを取得します"
    ''' <summary>
    ''' EditFlagを取得します
    ''' </summary>
    ''' <param name="objEditFlag">[I]V40のEditFlag</param>
    ''' <returns>V345のEditFlag</returns>
    Public Shared Function GetEditFlag(ByVal objEditFlag As CEnumDefine.EEditFlag) As DataObjectV345.Device.Common.CEnumDefine.EEditFlag

        ' Each member is matched by name rather than by numeric value, so the mapping stays
        ' correct even if the two enums number their members differently.
        Select Case objEditFlag
            Case CEnumDefine.EEditFlag.Modified
                Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
            Case CEnumDefine.EEditFlag.Appended
                Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended
            Case CEnumDefine.EEditFlag.Deleted
                Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case CEnumDefine.EEditFlag.Registered
                Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered
            Case CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case CEnumDefine.EEditFlag.OnError
                Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.OnError
            Case CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            Case Else
        End Select
    End Function
#End Region
#Region "◆BooleanのData型を切り替えます"

    ''' <summary>
    ''' BooleanのData型を切り替えます
    ''' </summary>
    ''' <param name="strParam">[I]変換するのParameter</param>
    ''' <returns>Booleanのデータ型</returns>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

        ' Empty text gives False, and so does Nothing, which VB compares equal to String.Empty.
        ' Any other string goes through VB's implicit String-to-Boolean conversion: "True" and
        ' "False" parse, numeric text converts by zero or non-zero, and other text raises
        ' InvalidCastException.
        If strParam = String.Empty Then
            Return False
        Else
            Return strParam
        End If
    End Function

#End Region

End Class

End Namespace
