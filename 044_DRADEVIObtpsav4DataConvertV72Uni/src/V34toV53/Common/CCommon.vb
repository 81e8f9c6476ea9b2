Imports DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V34toV53.Common
    ''' <summary>
    ''' 説明：共通クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon

        ''' <summary>EditFlag変換処理</summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV34.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag

            ' Left unassigned when the value matches no case below, so an unlisted flag comes back
            ' as the enum's zero value.
            Dim objRet As DataObjectV53.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Add
                    objRet = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Add
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Association
                    objRet = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Association
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Clear
                    objRet = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Clear
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Delete
                    objRet = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Delete
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.None
                    objRet = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.None
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Update
                    objRet = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Update
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Order
                    objRet = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Order
            End Select

            GetEditFlag = objRet

        End Function

        '2011/11/28 TSとの意味を合わせるための処理
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' Nothing also takes this branch, because VB string equality treats Nothing as empty;
            ' both give False.
            If (strParam = "") Then
                Return False
            End If
            ' CBool accepts "True" or "False" in any letter case and numeric text (nonzero is
            ' True); any other text throws InvalidCastException.
            Return CBool(strParam)
        End Function

    End Class

End Namespace
