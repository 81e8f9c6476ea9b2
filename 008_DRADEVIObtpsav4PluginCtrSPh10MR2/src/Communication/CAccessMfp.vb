' Nests three enums, Abbr, Admin and Auth, each with the same values FromDevice, FromCashFile and
' NoSetting.
Namespace Communication

	Public Class CAccessMfp


		Public Enum Abbr
			FromDevice
			FromCashFile
			NoSetting
		End Enum

		Public Enum Admin
			FromDevice
			FromCashFile
			NoSetting
		End Enum

		Public Enum Auth
			FromDevice
			FromCashFile
			NoSetting
		End Enum
	End Class
End Namespace
