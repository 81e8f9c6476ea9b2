Namespace Utility
	''' <summary>
	''' 各種定数定義クラス
	''' </summary>
	''' <remarks></remarks>
	''' <history>
	''' 	2010/08/26　付加機能（Firewall動作ON/OFF）対応　ファイル追加
	''' </history>
	Public Class CConst

#Region "機能名"

		''' <summary>
		''' ファイル拡張子
		''' </summary>
		''' <history>
		'''  2011/04/19　Log No.966対応
		''' </history>
        Public Shared MFP_FILE_EXT As String = "bin"

        ''' <summary>
        ''' ファイルフィルタ
        ''' </summary>
        ''' <history>
        '''  2011/04/19　Log No.966対応
        ''' </history>
        Public Shared MFP_FILE_FILTER As String = "MFP Backup File (*.bin)|*.bin"

#End Region

	End Class
End Namespace
