' Holds the shared constants of the user and track file format: the '#' section markers, the
' tab-separated header names whose order fixes the map indices the parser uses, the
' column-description lines written after them, and bio defaults. The shared constructor fills
' APP_PATH from the startup folder and rewrites HELP_FOLDER into a full help-file path before any
' shared member is used.
Option Strict On
Option Explicit On

Imports System.Windows.Forms

''' <summary>
''' 定数定義クラス
''' </summary>
Public Class RTUAFileLibConst

#Region "定数定義"

       ' アプリケーションフォルダパス
       Public Shared APP_PATH As String

#Region "IPAddressSetting"

       ' <summary>
       ' ヘルプフォルダ
       ' </summary>
       Public Shared HELP_FOLDER As String = "{0}\Help"

       ' <summary>
       ' タブ区切り文字
       ' </summary>
       Public Const TAB_DELIMITER As String = vbTab

       ' <summary>
       ' ユーザー/トラックCSV 共通
       ' </summary>
       Public Const BINFILE_EXTENSION As String = ".bin"

#End Region


       Public Const APP_NAME As String = "psa2"

       ' ヘルプファイル名
       Public Const HELP_FILENAME As String = "AdminToolHelp.chm"

       ' BioDevice名
       Public Const BIODEVICENAME_AU101 As String = "AU-101"
       Public Const BIODEVICENAME_AU102 As String = "AU-102"

       ' 生体情報データのグループ番号
       Public Const BIO_GROUP_NO As String = "1"
       ' 生体情報データのグループ内部番号
       Public Const BIO_REFLEVEL As String = "0"
       ' 生体情報データの指種情報
       Public Const BIO_FINGERTYPE As String = "0"

       ' ファイルの区分を行頭で表す文字
       Public Const TRIGGER_MARK As String = "#"

       ' 区分「User、Bio情報」を意味する文字列
       Public Const TRIGGER_USERAUTH As String = "#UserAuth"
       ' 区分「Track」を意味する文字列
       Public Const TRIGGER_TRACK As String = "#Track"

       ' 追加ヘッダとその説明（User/Bio情報の場合）
       Public Const TITLE_USERAUTH_1 As String = "TrackName" & vbTab & "UserName" & vbTab & "Description" & vbTab & "ServerName" & vbTab & "UserPassword" & vbTab & "MailAddress" & vbTab & "BoxLimitCount" & vbTab & "RefLevel" & vbTab & "CardType1" & vbTab & "CardID1" & vbTab & "CardType2" & vbTab & "CardID2" & vbTab & "CardType3" & vbTab & "CardID3" & vbTab & "BioGroupNo" & vbTab & "BioDevice1" & vbTab & "BioType1" & vbTab & "BioInfo1" & vbTab & "BioDevice2" & vbTab & "BioType2" & vbTab & "BioInfo2"
       ''' <summary>
       ''' Written as the second header line of a user section. The reader skips this line by
       ''' position, so its text only describes each column's length or range.
       ''' </summary>
       Public Const TITLE_USERAUTH_2 As String = "8char" & vbTab & "64char" & vbTab & "127char" & vbTab & "32char" & vbTab & "64char" & vbTab & "129char" & vbTab & "0-1000" & vbTab & "0-5" & vbTab & "255" & vbTab & "512char" & vbTab & "255" & vbTab & "512char" & vbTab & "255" & vbTab & "512char" & vbTab & "1-9999" & vbTab & "64char" & vbTab & "0-10" & vbTab & "752char" & vbTab & "64char" & vbTab & "0-10" & vbTab & "752char"

       ' 追加ヘッダとその説明（Trackの場合）
       Public Const TITLE_TRACK_1 As String = "ParentTrackName" & vbTab & "TrackName" & vbTab & "Description" & vbTab & "BoxLimitCount"
       ''' <summary>
       ''' Track counterpart of the two header lines; ToTrackList likewise skips both before the
       ''' data rows.
       ''' </summary>
       Public Const TITLE_TRACK_2 As String = "8char" & vbTab & "8char" & vbTab & "127char" & vbTab & "0-1000"

#End Region

       Shared Sub New()
           APP_PATH = Application.StartupPath
           ' With startup path X, HELP_FOLDER becomes
           ' X\plugins\PSDA\runtime\Help\AdminToolHelp.chm, a file path rather than a folder. This
           ' runs only once, so the '{0}' placeholder is used only once.
           HELP_FOLDER = String.Format(HELP_FOLDER, APP_PATH & "\plugins\PSDA\runtime") & "\AdminToolHelp.chm"
       End Sub

   End Class
