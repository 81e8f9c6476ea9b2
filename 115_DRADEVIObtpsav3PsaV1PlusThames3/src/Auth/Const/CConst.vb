' Collects the fixed strings, numeric limits and column indices used to read and write the
' authentication, group (track), user and device-information blocks of an authentication file. The
' title-row strings name the CSV columns, and each EF_DATA enum gives the zero-based position of
' those columns. The shared parameter-type fields are never assigned here and stay Nothing.
' Reading one of their Shared strings through them, such as CConst.AuthType.SERVER, still works,
' because Visual Basic does not evaluate an instance qualifier when it reaches a Shared member.
Namespace Auth.Const
Public Class CConst
	' 認証ファイルのフォーマットバージョン
	Public Shared F_HEAD_VERSION As Parameter.CFileHeadVersion

	' 認証種別
	Public Shared AuthType As Parameter.CAuthType

	' 部門管理タイプ制限
	Public Shared TrackType As Parameter.CTrackType

	' サーバー種別
	Public Shared ServerType As Parameter.CServerType

	' 追跡なしジョブの印刷可否
	Public Shared NoTrackPrintOn As Parameter.CNoTrackPrintOn

	' ユーザ制限一覧表示
	Public Shared UserListOn As Parameter.CUserListOn

	' 認証有効時の部門管理制限
	Public Shared WorkWithTrack As Parameter.CWorkWithTrack


	' 部門番号範囲
	Public Shared AUTH_TRACK_MINNO As Integer = 1
	''' <summary>
	''' These limits are Public Shared fields, not Const, so any code can reassign them at run time
	''' and every later reader sees the new value.
	''' </summary>
	Public Shared AUTH_TRACK_MAXNO As Integer = 1000
	' ユーザー番号範囲
	Public Shared AUTH_USER_MINNO As Integer = 1
	Public Shared AUTH_USER_MAXNO As Integer = 100

	' 各ファイルヘッダ文字列(共通)
	Public Shared F_HEAD_START As String = "@"
    Public Shared F_HEAD_PAR As String = "%"
	Public Shared F_HEAD_AUTH As String = "AUTH"
    Public Shared F_HEAD_BACKUP As String = "(ForBackup)"

	' 各データヘッダ文字列
	Public Shared F_DATA_HEAD_AUTH As String = "#Auth"
	''' <summary>
	''' The file text says Group wherever the code names say Track.
	''' </summary>
	Public Shared F_DATA_HEAD_TRACK As String = "#Group"
	Public Shared F_DATA_HEAD_USER As String = "#User"
    Public Shared F_DATA_HEAD_INFO As String = "#Device Information"

	' 認証ファイルタイトル行(Ver2.0用)
	Public Shared F_DATA_TITLE_AUTH_VER20 As String = _
		  "AuthType,GroupType,ServerType,Domain/Tree Name,NDSContextName,NoGroupPrintOn,UserListOn," & _
		  "Time,TimeZone,WorkWithGroup"
	' 認証ファイルタイトル行(Ver2.1,2.2用)
    Public Shared F_DATA_TITLE_AUTH_VER21_VER22 As String = _
          "AuthType,GroupType,ServerType,Domain/Tree Name,NDSContextName,NoGroupPrintOn,UserListOn," & _
          "Time,TimeZone,WorkWithGroup,Domain Name2,Domain Name3,Domain Name4,Domain Name5,Domain Name6,Domain Name7,Domain Name8,Domain Name9,Domain Name10,MODE480-03"

	' 部門情報ファイルタイトル行
	Public Shared F_DATA_TITLE_TRACK As String = _
		  "GroupNo,GroupName,GroupPassword," & _
		  "MaxAllowance," & _
		  "TotalCounter,TotalLargeCounter,CopyCounter,CopyLargeCounter,PrintCounter,PrintLargeCounter," & _
		  "ScanFaxCounter,ScanFaxLargeCounter,ScanFaxReadCounter,ScanFaxReadLargeCounter," & _
		  "FaxSendCounter,MailSendCounter,OriginalCounter,PaperCounter"
	' ユーザー情報ファイルタイトル行 
	Public Shared F_DATA_TITLE_USER As String = _
		  "UserNo,UserName,UserPassword,E-Mail,SMTPAuthUser,SMTPAuthUserPWD,POPAuthUser,POPAuthUserPWD,BelongGroupNo," & _
		  "MaxAllowance," & _
		  "TotalCounter,TotalLargeCounter,CopyCounter,CopyLargeCounter,PrintCounter,PrintLargeCounter," & _
		  "ScanFaxCounter,ScanFaxLargeCounter,ScanFaxReadCounter,ScanFaxReadLargeCounter," & _
		  "FaxSendCounter,MailSendCounter,OriginalCounter,PaperCounter"

    ''' <summary>
    ''' The seven names here line up with EF_DATA_INFO values 0 to 6.
    ''' </summary>
    Public Shared F_DATA_TITLE_INFO As String = "N1,KM,N2,MODE018-0,MODE350-6,MODE380-2,MODE380-6"

	' ユーザーイベント用アイテムNo
    Public Enum EUserItemNo As Integer
        ''' <summary>
        ''' One continuous numbering from 0 to 63 covering auth, track and user items. Examples:
        ''' DomainName2 is 7, NDSContextName is 16, TrackNo is 22, UserNo is 40 and UPaperCounter is
        ''' 63. Values are implicit, so inserting a member shifts every later number. The order
        ''' differs from EF_DATA_AUTH, so the two cannot be converted by casting.
        ''' </summary>
        ProjectDeviceName = 0

        MarketArea
        Charset
        AuthType
        TrackType
        ServerType
        DomainTreeName
        DomainName2
        DomainName3
        DomainName4
        DomainName5
        DomainName6
        DomainName7
        DomainName8
        DomainName9
        DomainName10
        NDSContextName
        NoTrackPrintOn
        UserListOn
        Time
        TimeZone
        WorkWithTrack

        TrackNo
        TrackName
        TrackPassword
        TMaxAllowance
        TTotalCounter
        TTotalLargeCounter
        TCopyCounter
        TCopyLargeCounter
        TPrintCounter
        TPrintLargeCounter
        TScanFaxCounter
        TScanFaxLargeCounter
        TScanFaxReadCounter
        TScanFaxReadLargeCounter
        TFaxSendCounter
        TMailSendCounter
        TOriginalCounter
        TPaperCounter

        UserNo
        UserName
        UserPassword
        EMail
        SMTPAuthUser
        SMTPAuthUserPWD
        POPAuthUser
        POPAuthUserPWD
        BelongTrackNo
        UMaxAllowance
        UTotalCounter
        UTotalLargeCounter
        UCopyCounter
        UCopyLargeCounter
        UPrintCounter
        UPrintLargeCounter
        UScanFaxCounter
        UScanFaxLargeCounter
        UScanFaxReadCounter
        UScanFaxReadLargeCounter
        UFaxSendCounter
        UMailSendCounter
        UOriginalCounter
        UPaperCounter
    End Enum
	' 認証ファイル用データアイテムNO定義
	Public Enum EF_DATA_AUTH
		''' <summary>
		''' Indexes match the Auth title rows: a VER20 row fills 0 to 9 (AuthType to WorkWithTrack),
		''' and VER21/VER22 rows go on with DomainName2 = 10 through MODE480_03 = 19.
		''' </summary>
		AuthType = 0
		TrackType
		ServerType
		DomainTreeName
		NDSContextName
		NoTrackPrintOn
		UserListOn
		Time
		TimeZone
		WorkWithTrack
		DomainName2
		DomainName3
		DomainName4
		DomainName5
		DomainName6
		DomainName7
		DomainName8
		DomainName9
		DomainName10
        MODE480_03
	End Enum
	' 部門別情報用データアイテムNO定義
	Public Enum EF_DATA_TRACK
		''' <summary>
		''' Values 0 to 17 follow the 18 columns of F_DATA_TITLE_TRACK in order, with GroupNo read
		''' as TrackNo.
		''' </summary>
		TrackNo = 0
		TrackName
		TrackPassword
		MaxAllowance
		TotalCounter
		TotalLargeCounter
		CopyCounter
		CopyLargeCounter
		PrintCounter
		PrintLargeCounter
		ScanFaxCounter
		ScanFaxLargeCounter
		ScanFaxReadCounter
		ScanFaxReadLargeCounter
		FaxSendCounter
		MailSendCounter
		OriginalCounter
		PaperCounter
	End Enum
	' ユーザー情報ファイル用データアイテムNO定義
	Public Enum EF_DATA_USER
		''' <summary>
		''' Values 0 to 23 follow the 24 columns of F_DATA_TITLE_USER, with BelongGroupNo at 8 read
		''' as BelongTrackNo.
		''' </summary>
		UserNo = 0
		UserName
		UserPassword
		EMail
		SMTPAuthUser
		SMTPAuthUserPWD
		POPAuthUser
		POPAuthUserPWD
		BelongTrackNo
		MaxAllowance
		TotalCounter
		TotalLargeCounter
		CopyCounter
		CopyLargeCounter
		PrintCounter
		PrintLargeCounter
		ScanFaxCounter
		ScanFaxLargeCounter
		ScanFaxReadCounter
		ScanFaxReadLargeCounter
		FaxSendCounter
		MailSendCounter
		OriginalCounter
		PaperCounter

	End Enum

	''' <summary>
	''' N1 to MODE380_6 take 0 to 6 in the order of F_DATA_TITLE_INFO. Security and MODE469_4
	''' continue the numbering at 7 and 8.
	''' </summary>
	Public Enum EF_DATA_INFO
		N1 = 0
		KM
		N2
		MODE018_0
		MODE350_6
		MODE380_2
		MODE380_6
        Security
        MODE469_4
    End Enum
    ' データのチェックステータス
    Public Enum EF_DATA_STATUS
        OK = 0          'OK
        Duplicate       '重複
        AlreadyEntry    '登録済み
        DataError       'データエラー
    End Enum

End Class
End Namespace
