' Resets a CUserInfo in place to a blank, not-yet-registered user. It clears the text fields, puts
' "0" into every usage counter and the allowance, and zero-fills the track number. Nothing is
' allocated; the caller must pass an instance whose Counters object already exists.
Option Explicit On 

Imports DRADEVIO.bt.psa.v3.PsaV1Plus.Thames3.Auth.Const
Imports DRADEVIO.bt.psa.v3.PsaV1Plus.Common
Imports DRADEVIO.bt.psa.v3.PsaV1Plus.Thames3.Auth.Data.Info

Namespace Auth.Default.Info
Public Class CUserInfoDefault
	Public Shared Sub CDefaultSetting(ByVal objUserInfo As CUserInfo)
		With objUserInfo
			.UserName = ""
			.UserPassword = ""
			.EMail = ""
			.SMTPAuthUser = ""
			.SMTPAuthUserPWD = ""
			.POPAuthUser = ""
			.POPAuthUserPWD = ""
			' The track number is zero-filled to as many digits as AUTH_TRACK_MAXNO has. For
			' example, a maximum of 999 would give "000".
			.BelongTrackNo = "".PadLeft(CConst.AUTH_TRACK_MAXNO.ToString.Length, CChar("0"))
			.BelongTrackName = ""
			.MaxAllowance = "0"

			With .Counters
				.TotalCounter = "0"
				.TotalLargeCounter = "0"
				.CopyCounter = "0"
				.CopyLargeCounter = "0"
				.PrintCounter = "0"
				.PrintLargeCounter = "0"
				.ScanFaxCounter = "0"
				.ScanFaxLargeCounter = "0"
				.ScanFaxReadCounter = "0"
				.ScanFaxReadLargeCounter = "0"
				.FaxSendCounter = "0"
				.MailSendCounter = "0"
				.OriginalCounter = "0"
				.PaperCounter = "0"
			End With

			' The record is marked as not yet registered, with an OK data status. Saving code can
			' then tell it apart from loaded or edited users.
			.EditFlag = CEnumDefine.EDirtyFlag.NotRegistered
			.IsDelete = False
			.DataStatus = CConst.EF_DATA_STATUS.OK
			.StatusResource = ""

		End With
	End Sub
End Class
End Namespace
