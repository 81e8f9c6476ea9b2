' Provides two standalone helpers. One maps each V23 edit flag to the V40 edit flag of the same
' name, and the other turns a string value into a Boolean, treating an empty or missing string as
' False.
Imports DRADEVIO.bt.psa.v2

Namespace V23toV40.Common

#Region "UNITY_CONVERT"
	''' -----------------------------------------------------------------------------
	''' Project	 : V1
	''' Class	 : CCommon
    ''' 
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' 	データ変換用の編集フラグの変換処理
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' 	2009/3/10	Created
    ''' </history>
    ''' -----------------------------------------------------------------------------
#End Region      
    Public Class CCommon

        ''' <summary>
        ''' 編集フラグの変換処理
        ''' </summary>
        ''' <param name="objEditFlag">変換前編集フラグ</param>
        ''' <returns>変換後編集フラグ</returns>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' </history>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As DataObjectV40.Device.Common.CEnumDefine.EEditFlag

            ' Never assigned, so a V23 value that matches none of the cases below returns the V40
            ' EEditFlag whose underlying value is zero.
            Dim objRetEditFlag As DataObjectV40.Device.Common.CEnumDefine.EEditFlag

            ' Matching is member by member rather than by number, so the mapping holds even if the
            ' two enums number their members differently; for example, V23 Deleted yields V40
            ' Deleted.
            Select Case objEditFlag
                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            Return objRetEditFlag

        End Function

        ''' <summary>
        ''' bool変換メソッド
        ''' </summary>
        ''' <param name="strParam">bool型に変換する値</param>
        ''' <returns></returns>
        ''' <remarks>FalseまたはTrueが戻されます</remarks>
        ''' <history>    2009.02.19    新規作成</history>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            Dim bolRet As Boolean

            ' In Visual Basic a string that is Nothing compares equal to "", so both a null and an
            ' empty parameter give False without reaching CBool.
            If strParam = "" Then
                bolRet = False
            Else
                ' CBool accepts "True" or "False" in any letter case, and numeric text, where "0"
                ' gives False and "1" gives True; other text such as "yes" throws
                ' InvalidCastException to the caller.
                bolRet = CBool(strParam)
            End If
            Return bolRet

        End Function

    End Class
End Namespace
