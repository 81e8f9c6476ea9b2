' Translates a V5211 edit-state flag into the V345 flag of the same name, with one case for each
' known member.
Option Strict On
Imports DRADEVIO.bt.psa.v4

Namespace v5211toV345.Common
    ''' <summary>V5211データからV345データへ変換処理を行う.</summary>
    Public Class CCommon

#Region "汎用パラメータ"
        ''' <summary>EditFlagのコンバート処理を行う。</summary>
        ''' <param name="objEditFlag">変換前のデータ</param>
        ''' <returns>変換後のデータ</returns>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV5211.Device.Common.CEnumDefine.EEditFlag) As DataObjectV345.Device.Common.CEnumDefine.EEditFlag
            ' The variable is declared without an initializer, so a source value that matches none
            ' of the cases is returned as this enum type's zero value.
            Dim setEditFlag As DataObjectV345.Device.Common.CEnumDefine.EEditFlag
            ' The mapping goes by member name, not by numeric value, so the result does not depend
            ' on the two enums sharing numeric values; for example, V5211 Deleted always becomes
            ' V345 Deleted.
            Select Case objEditFlag
                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
                    setEditFlag = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended
                    setEditFlag = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Deleted
                    setEditFlag = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered
                    setEditFlag = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    setEditFlag = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.OnError
                    setEditFlag = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    setEditFlag = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            Return setEditFlag
        End Function

#End Region


    End Class
End Namespace
