' Converts values from the V30 data objects into their V5211 forms for the conversion classes.
' GetEditFlag maps each V30 edit flag to the V5211 member of the same name, and ChengeBoolean
' turns a flag held as text into a Boolean. Both are shared and keep no state.
Option Explicit On
Option Strict On

Imports System
Imports DRADEVIO.bt.psa.v4.DataObjectV5211

Namespace V30tov5211.Common
    ''' <summary>
    ''' (クラス化)
    ''' </summary>
    ''' <history>
    '''     Rev00        2009/04/30  新規作成
    '''     Rev00.02     2010/11/02  プロジェクト5211への[ソースコード持込み修正]
    ''' </history>
    Public Class CCommon

        ''' <summary>
        ''' 編集フラグ
        ''' </summary>
        ''' <param name="objEditFlag">旧編集フラグ</param>
        ''' <returns>新編集フラグ</returns>
        ''' <history>
        '''     Rev00       2009/04/30  新規作成
        ''' </history>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag) As Device.Common.CEnumDefine.EEditFlag

            ' There is one Case for each V30 member, matched by name. A value not listed leaves
            ' the Select without a Return, so the function yields the enum's default zero value.
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return Device.Common.CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return Device.Common.CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return Device.Common.CEnumDefine.EEditFlag.OnError
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

        ''' <summary>
        ''' bool型に変換
        ''' </summary>
        ''' <param name="strParam">文字列</param>
        ''' <returns>結果(bool)</returns>
        ''' <remarks>空の場合はfalseを返す</remarks>
        ''' <history>
        '''     Rev00.02    2010/11/02  新規作成
        ''' </history>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In VB a Nothing string also compares equal to "", so both empty and Nothing input
            ' return False without reaching CBool.
            If strParam = "" Then
                Return False
            End If

            ' CBool accepts True or False text in any letter case, or numeric text where zero
            ' gives False and any other number gives True; for example "1" gives True. Any other
            ' text throws InvalidCastException.
            Return CBool(strParam)

        End Function
    End Class

End Namespace
