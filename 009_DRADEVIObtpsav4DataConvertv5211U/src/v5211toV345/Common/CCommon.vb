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
            Dim setEditFlag As DataObjectV345.Device.Common.CEnumDefine.EEditFlag
            ' Each V5211 flag maps to the V345 member of the same name. A value outside these
            ' seven cases matches none of them. setEditFlag then keeps its default, and the
            ' function returns the V345 enum's zero value.
            Select Case objEditFlag
                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Add
                    setEditFlag = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Add
                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.[Nothing]
                    setEditFlag = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.[Nothing]
                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
                    setEditFlag = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Deleted
                    setEditFlag = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.CompulsionModified
                    setEditFlag = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.CompulsionModified
                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.CompulsionAdded
                    setEditFlag = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.CompulsionAdded
                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.CompulsionDeleted
                    setEditFlag = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.CompulsionDeleted
            End Select
            Return setEditFlag
        End Function

#End Region


    End Class
End Namespace
