Imports System.Windows.Forms

Namespace Data.Info.Parameter
	''' <summary>
	''' 短縮送信指定用オプション
	''' </summary>
	''' <remarks>
    ''' 呼び出し元で必要なオプションを設定する
    ''' </remarks>
    Public Class CSendModeOptionsUnity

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
		''' コピーメソッド
		''' </summary>
		''' <returns>CSendModeOptionsUnity</returns>
		Friend Function Copy() As CSendModeOptionsUnity

			' Copies the six flags. There is no Scanner or IsJapan here, unlike CSendModeOptions,
			' so a copy of this class never carries them.
			Dim instance As New CSendModeOptionsUnity

			With instance
				.Email = Email
				.Fax = Fax
				.IFax = IFax
				.FTP = FTP
				.SMB = SMB
				.FAX2Support = FAX2Support
			End With

			Return instance

		End Function

	End Class

End Namespace
