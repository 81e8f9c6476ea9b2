' Maps v2.3 edit flags to the v5.3 enumeration member by member, and converts flag strings to
' Boolean. Neither helper goes through v3.0.
Namespace V23toV53.Common
    Public Class CCommon

#Region "EditFlag"
        ''' <summary>
        ''' 編集フラグを返す
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            ' Left unassigned, so it holds the enum's default (numeric zero). It is returned only
            ' when objEditFlag matches none of the cases below.
            Dim retFlag As v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            ' Each of the seven listed v2.3 values maps to the v5.3 member of the same name; for
            ' example, Deleted returns Deleted.
            Select Case objEditFlag
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            Return retFlag
        End Function
#End Region

#Region "ChengeBoolean"
        ''' <summary>
        ''' データ変換
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' A Nothing string also equals "" in Visual Basic, so both give False.
            If strParam = "" Then
                Return False
            Else
                ' CBool accepts "True" or "False" in any letter case, or a number. For example,
                ' "1" gives True and "0" gives False. Any other text raises InvalidCastException.
                Return CBool(strParam)
            End If
        End Function
#End Region

    End Class
End Namespace
