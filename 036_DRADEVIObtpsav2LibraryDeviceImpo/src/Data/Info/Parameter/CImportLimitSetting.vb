' Caller-set import limits: the limit kind, the maximum row count, and the start row and row count
' taken for the preview, with Copy for duplication.
Imports System.Windows.Forms

Namespace Data.Info.Parameter
	''' <summary>
    ''' インポート設定数制限クラス
    ''' </summary>
    ''' <remarks>
    ''' インポートの制限を行う為のクラス
    ''' </remarks>
    Public Class CImportLimitSetting
		''' <summary>
		''' インポート制限種別
		''' </summary>
		Public Property [Limit]() As Constant.Fixed.ELimit

		''' <summary>
		''' インポート最大行数
		''' </summary>
		Public Property LimitMaxRowCount() As Integer

		''' <summary>
		''' プレビューで抽出する開始行番号
		''' </summary>
		Public Property ListStartRowCount() As Integer

		''' <summary>
		''' プレビューで抽出する行数
		''' </summary>
		Public Property ListSelectRowCount() As Integer

        Friend Function Copy() As CImportLimitSetting

            ' Copy assigns each of the four properties to a fresh instance; all are enum or
            ' Integer values, so the copy is independent of the source.
            Dim instance As New CImportLimitSetting

            With instance
                .Limit = Limit
                .LimitMaxRowCount = LimitMaxRowCount
                .ListStartRowCount = ListStartRowCount
                .ListSelectRowCount = ListSelectRowCount
            End With

            Return instance

        End Function

    End Class

End Namespace
