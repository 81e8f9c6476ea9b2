' Writes debug log lines to a per-day file under the local application data folder, but only when
' a registry value enables it. The registry is read once, when the module is first used, so
' changing the setting takes effect only after a restart.
Imports System
Imports System.IO
Imports System.Text
Imports Microsoft.Win32
Imports DRADEVIO.bt.psda.Core.DeviceManager.Utility

Namespace Logger

    ''' <summary>ログ保存用クラス</summary>
    Public Module CLogger
#Region "変数"
        '変数定義
        ''' <summary>ログファイルパス格納変数</summary>
        Private m_fFilePath As String

        Private Const PATH_REG_KEY As String = "SOFTWARE\DRADEVIO\PSDAV2"     'ログ出力の有無を取得するためのレジストリキー
        Private Const DEBUGLOG As String = "DebugLog"

        ''' <summary>デバックログ 状態 (ON/OFF)格納変数</summary>
        Private IsDebugLog_ON As Boolean = CLogger.getDebugLogStatus()

#End Region

        ''' <summary>
        ''' ログを出力する。
        ''' </summary>
        ''' <param name="sLog">出力するログメッセージ</param>
        ''' <remarks></remarks>
        Public Sub WriteLog(ByVal sLog As String)
            ' All errors, including a missing log folder, are swallowed, so a failed write is not
            ' reported to the caller.
            Try
                If (IsDebugLog_ON) Then
                    Dim dateTime As System.DateTime = System.DateTime.Now
                    Dim folderPath As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)

                    Dim fileName As String
                    fileName = String.Format("DRADEVIO\PSDA\Data\Log\" + dateTime.ToString("yyyyMMdd") + "DeviceManager.log")

                    m_fFilePath = Path.Combine(folderPath, fileName)
                    ' The entry is followed by three tabs and the current time in the default
                    ' string format.
                    sLog = sLog & vbTab & vbTab & vbTab & System.DateTime.Now

                    ' The file is opened in append mode on each call, so entries from the same day
                    ' accumulate in one file named by the yyyyMMdd date followed by
                    ' DeviceManager.log.
                    Using sw As StreamWriter = New StreamWriter(m_fFilePath, True)
                        sw.WriteLine(String.Format("{0}", sLog))
                    End Using
                End If
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' レジストリから以下の情報を取得し、DebugLogの出力の有無を判定する
        ''' レジストリキー HKEY_LOCAL_MACHINE\SOFTWARE\DRADEVIO\PSDAV2
        ''' Name パス(DebugLog)
        ''' 値 1 DebugLog出力する
        '''    上記以外 DebugLogを出力しない
        ''' </summary>
        ''' <returns>Boolean 出力の有無</returns>
        ''' <remarks></remarks>
        Public Function getDebugLogStatus() As Boolean
            ' レジストリキーが存在すればオープン
            Dim subKey As RegistryKey = Registry.LocalMachine.OpenSubKey(PATH_REG_KEY, False)
            ' 該当パスのレジストリキーが存在しない場合
            If subKey Is Nothing Then
                ' ログを出力しないものとする
                Return False
            End If
            ' レジストリのNameパスに対応する値を取得する
            Dim regValue As String = System.Convert.ToString(subKey.GetValue(DEBUGLOG))
            subKey.Close()

            ' Only the exact string 1 enables logging; a missing value, 0, or any other text
            ' disables it.
            If (regValue = "1") Then
                Return True
            Else
                Return False
            End If

        End Function


    End Module

End Namespace
