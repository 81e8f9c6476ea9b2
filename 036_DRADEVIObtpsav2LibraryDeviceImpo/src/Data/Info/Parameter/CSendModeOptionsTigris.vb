Imports System.Windows.Forms

Namespace Data.Info.Parameter
	''' <summary>
	''' 短縮送信指定用オプション
	''' </summary>
	''' <remarks>
    ''' 呼び出し元で必要なオプションを設定する
    ''' </remarks>
    Public Class CSendModeOptionsTigris

		''' <summary>
		''' FAXチェックボックスチェック
		''' </summary>
		Public Property Fax() As Boolean = False

		''' <summary>
		''' FAX種別
		''' </summary>
		Enum FaxPort
			''' <summary>
			''' With no explicit values, SinglePort is 0, MultiPort is 1 and None is 2. None is the
			''' default LineModel, so a caller that never sets it gets None.
			''' </summary>
			SinglePort
			MultiPort
			None
		End Enum

		''' <summary>
		''' FAXシングル種別チェックボックスチェック
		''' </summary>
		Public Property LineModel() As FaxPort = FaxPort.None

		''' <summary>
		''' PC FAXチェックボックスチェック
		''' </summary>
		Public Property PcEmail() As Boolean = False

		''' <summary>
		''' EMAILチェックボックスチェック
		''' </summary>
		Public Property Email() As Boolean = False

		''' <summary>
		''' FTPチェックボックスチェック
		''' </summary>
		Public Property FTP() As Boolean = False

		''' <summary>
		''' SMBチェックボックスチェック
		''' </summary>
		Public Property SMB() As Boolean = False

		''' <summary>
		''' スキャナーサーバ宛チェックボックスチェック
		''' </summary>
		Public Property ScanServer() As Boolean

		''' <summary>
		''' PC宛SMBチェックボックスチェック
		''' </summary>
		Public Property PCSMB() As Boolean

		''' <summary>
		''' HDD_SCAN宛チェックボックスチェック
		''' </summary>
		Public Property ScanHDD() As Boolean = False

		''' <summary>
		''' コピーメソッド
		''' </summary>
		''' <returns>CSendModeOptionsTigris</returns>
		Friend Function Copy() As CSendModeOptionsTigris

			' Copies all nine properties, LineModel included. ScanServer and PCSMB have no
			' initializer but still start as False, the Boolean default.
			Dim instance As New CSendModeOptionsTigris

			With instance
                .Fax = Fax
                .LineModel = LineModel
                .PcEmail = PcEmail
                .Email = Email
                .FTP = FTP
                .SMB = SMB
                .ScanServer = ScanServer
                .PCSMB = PCSMB
                .ScanHDD = ScanHDD
            End With

			Return instance

		End Function

	End Class

End Namespace
