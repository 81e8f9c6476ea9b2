Imports System.Windows.Forms

Namespace Data.Info.Parameter
	''' <summary>
	''' 短縮送信指定用オプション
	''' </summary>
	''' <remarks>
    ''' 呼び出し元で必要なオプションを設定する
    ''' </remarks>
    Public Class CSendModeOptions

        ''' <summary>
        ''' スキャナーサーバ宛
        ''' </summary>
        Public Property Scanner() As Boolean = False

		''' <summary>
		''' EMAIL指定
		''' </summary>
		Public Property Email() As Boolean = False

		''' <summary>
		''' FAX指定
		''' </summary>
		Public Property Fax() As Boolean = False

		''' <summary>
		''' IFAX指定
		''' </summary>
		Public Property IFax() As Boolean = False

		''' <summary>
		''' FTP指定
		''' </summary>
		Public Property FTP() As Boolean = False

		''' <summary>
		''' SMB指定
		''' </summary>
		Public Property SMB() As Boolean = False

		''' <summary>
		''' FAX2SUPPORT
		''' </summary>
		Public Property FAX2Support() As Boolean = False


		''' <summary>
		''' Unlike every other flag in this class, IsJapan defaults to True.
		''' </summary>
		Public Property IsJapan() As Boolean = True

		''' <summary>
		''' コピーメソッド
		''' </summary>
		''' <returns>CSendModeOptions</returns>
		Friend Function Copy() As CSendModeOptions

			' Copies all eight properties, Scanner and IsJapan included. CSendModeOptionsUnity has
			' neither of these, so it carries less than this class.
			Dim instance As New CSendModeOptions

			With instance
				.Email = Email
				.Fax = Fax
				.IFax = IFax
				.FTP = FTP
				.SMB = SMB
				.FAX2Support = FAX2Support
				.Scanner = Scanner
				.IsJapan = IsJapan
			End With

			Return instance

		End Function

	End Class

End Namespace
