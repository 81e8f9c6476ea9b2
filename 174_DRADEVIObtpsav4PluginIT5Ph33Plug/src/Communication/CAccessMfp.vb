Namespace Communication
	''' <summary>
	''' Abbr, Admin and Auth each pick the source of one kind of data: FromDevice (0), FromCashFile
	''' (1) or NoSetting (2). An unassigned field is 0, so it defaults to reading from the device.
	''' Each enum is a separate type.
	''' </summary>
	Public Class CAccessMfp

#Region "Inner Classes"
		''' <summary> use abbr master/communicate with mfp </summary>
		''' <remarks>Use cache or not and communicate with MFP or not</remarks>
		Public Enum Abbr
			''' <summary> MFP firmware </summary>
			FromDevice
			''' <summary> Cache file </summary>
			FromCashFile
			''' <summary> No Setting </summary>
			NoSetting
		End Enum

		''' <summary> acquire administrator data from mfp </summary>
		''' <remarks>Use cache or not and communicate with MFP or not</remarks>
		Public Enum Admin
			''' <summary> MFP firmware </summary>
			FromDevice
			''' <summary> Cache file </summary>
			FromCashFile
			''' <summary> No Setting </summary>
			NoSetting
		End Enum

		'-------------------------------------2013.10.24 追加 FROM HERE------------------------------------------------
		''' <summary> 利用者登録から情報取得(現在ログインの状況) </summary>
		''' <remarks>利用者登録Key経由で情報更新する時にログイン状況も変更している(行政支援)為。</remarks>
		Public Enum Auth
			''' <summary> MFP firmware </summary>
			FromDevice
			''' <summary> Cache file </summary>
			FromCashFile
			''' <summary> No Setting </summary>
			NoSetting
		End Enum
		'-------------------------------------2013.10.24 追加 TO HERE------------------------------------------------

#End Region

	End Class
End Namespace
