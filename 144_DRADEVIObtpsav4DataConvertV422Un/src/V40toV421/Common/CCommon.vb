' Shared helpers for the V40-to-V421 conversion: one maps edit-flag enum values across the two
' versions, and the other turns a string into a Boolean.
Imports DataObjectV40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports DataObjectV421 = DRADEVIO.bt.psa.v4.DataObjectV421

Namespace V40toV421.Common
    Public Class CCommon

#Region "メソッド"

#Region "■GetEditFlag"
        ''' <summary>
        ''' データ更新フラグ 判定処理
        ''' </summary>
        ''' <param name="objEditFlag">判断対象プロパティ</param>
        ''' <returns>判定結果</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV40.Device.Common.CEnumDefine.EEditFlag) _
                            As DataObjectV421.Device.Common.CEnumDefine.EEditFlag

            Dim EditFlag As DataObjectV421.Device.Common.CEnumDefine.EEditFlag

            ' Values 0 to 6 map to the same number; any other value matches no case, so EditFlag
            ' keeps its default and the zero value is returned.
            Select Case objEditFlag
                Case 1
                    EditFlag = 1
                Case 0
                    EditFlag = 0
                Case 2
                    EditFlag = 2
                Case 3
                    EditFlag = 3
                Case 4
                    EditFlag = 4
                Case 5
                    EditFlag = 5
                Case 6
                    EditFlag = 6
            End Select

            Return EditFlag

        End Function

#End Region
        ''' <summary>
        ''' Boolean型に変換する
        ''' <param name="strParam"> 文字列</param>
        ''' <returns>変換後Boolean型</returns>
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) _
                                  As Boolean

            Dim bValue As Boolean
            ' An empty string, or Nothing, which VB compares equal to "", gives False. Otherwise
            ' CBool accepts text such as "True" or a number, where "0" gives False, and throws
            ' InvalidCastException on text it cannot parse.
            If strParam = "" Then
                bValue = False
            Else
                bValue = CBool(strParam)
            End If
            Return bValue

        End Function
#End Region

    End Class
End Namespace
