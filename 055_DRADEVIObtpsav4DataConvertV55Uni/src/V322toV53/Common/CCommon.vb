' Shared helpers for the V322-to-V53 converters: one maps edit flags between the two enum
' versions, and one turns V322 fields stored as text into Booleans.
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Namespace V322toV53.Common
    Public Class CCommon
        '編集対象Flagの設定
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV322.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            ' Left unassigned, so it keeps the default value of the V53 enum; any V322 flag
            ' outside the seven listed cases maps to that value.
            Dim v5 As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Case Else
                    Return v5
            End Select


        End Function

        ''' <summary>
        ''' boolに変換する関数
        ''' var3.0まではboolのデータタイプがintだったので、その対応用
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' Nothing also compares equal to an empty string in VB, so both give False. Any other
            ' text goes through VB's Boolean conversion. There "True" and "False" work in any
            ' case, and numbers work too: "0" gives False, while "1" or "-1" gives True. Other
            ' text, such as "abc", raises InvalidCastException.
            If strParam = "" Then
                Return False
            Else
                Return CType(strParam, Boolean)
            End If
        End Function
    End Class
End Namespace
