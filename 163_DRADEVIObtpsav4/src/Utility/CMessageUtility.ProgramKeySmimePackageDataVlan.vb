' Writes a package-data text file holding S/MIME certificate data for program keys, and fills a
' table that maps each written record's sequence number to its key number. The file is built in a
' fixed order: a file header, a data-type header, a column header from CProgramKey, one record per
' S/MIME entry that matches a program key, and a closing "@End" line. For each match, the
' certificate bytes are turned into a hex string and set on the program key before its record is
' produced. Any exception makes the function return False, and the writer is closed in every case.
Option Strict On

Imports System.IO
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV2.Device.Project
Imports DRADEVIO.bt.psa.v4.DataObjectV4.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Function
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Setting
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Setting.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Setting.DeviceSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Setting.UserSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Setting.UserSetting.Parameter
Imports DRADEVIO.bt.psa.v4.Utility.PackageData
Imports DRADEVIO.bt.psa.v4.Utility.PackageData.CCommon


Namespace Utility
    Partial Public Class CMessageUtility

        ''' <summary>programkeyファイル(SMimeテンプレートバックアップ用)（VLAN切替ON時）</summary>
        ''' <param name="OapMajor">データのOAPバージョン　Major</param>
        ''' <param name="OapMinor">データのOAPバージョン　Minor</param>
        ''' <param name="inProductName">製品名</param>
        ''' <param name="fileName">出力ファイル名</param>
        ''' <param name="SMimeList">装置のSMimeテンプレートのリスト</param>
        ''' <param name="oProgramKeyCollection">装置のプログラム/宛先グループキーのリスト</param>
        ''' <returns>True:作成成功 False:作成失敗</returns>
        Public Shared Function MakeProgramKeySmimePackageDataVLAN(ByVal OapMajor As String, _
                                                               ByVal OapMinor As String,
                                                               ByVal inProductName As String,
                                                               ByVal fileName As String,
                                                               ByVal SMimeList As CSMimeSettingList,
                                                               ByVal oProgramKeyCollection As CProgramKeyCollection,
                                                               ByRef htIDTable As Hashtable) As Boolean
            Dim writer As StreamWriter = Nothing
            Dim oFileHeader As FileHeader
            Dim oDataHeader As DataHeader
            Dim seqNo As Integer = 0

            Try
                ' プロダクト名・シリアル番号などを格納するオブジェクトの作成
                oFileHeader = New FileHeader(OapMajor, OapMinor, inProductName)
                ' データ種別を格納するオブジェクトの作成
                oDataHeader = New DataHeader(DataTypeEnum.AbbrSmime)
                ' The table is replaced before the file is opened, so after a failure the caller
                ' holds only the entries added up to that point.
                htIDTable = New Hashtable()

                ' ファイルストリームの作成
                writer = New StreamWriter(fileName, False)

                ' ファイルヘッダの書き込み
                writer.WriteLine(oFileHeader.GetLine())

                ' データ種別の書き込み
                writer.WriteLine(oDataHeader.GetLine())

                ' The records written below are produced with the same True argument to
                ' CProgramKey.
                writer.WriteLine(CProgramKey.GetSmimePackageHeader(True))

                'SMimeデータをPackageData形式に整形してファイルへ出力
                Dim oProgramKey As CProgramKey
                ' An empty S/MIME list still produces a file that has only the three header lines
                ' and "@End".
                For i As Integer = 0 To (SMimeList.Count - 1)
                    ' The address type is compared without regard to case. A Nothing address type
                    ' throws here, and the function then returns False.
                    If SMimeList.Item(i).AddressType.ToUpper().Equals("PROGRAMKEY".ToUpper()) Then
                        oProgramKey = oProgramKeyCollection.ItemByKeyNo(SMimeList.Item(i).AddressNo)
                        ' Entries with no program key for their address number are skipped and
                        ' take no sequence number.
                        If oProgramKey IsNot Nothing Then
                            ' The hex certificate is set on the returned program key object, so
                            ' its record below carries this entry's certificate.
                            oProgramKey.SendConfiguration.AddressInfo.CertificationData = byteArrayToHexString(SMimeList.Item(i).CertData)
                            writer.WriteLine(normalizedForPackageData(oProgramKey.GetSmimePackageDataRecord(True)))
                            ' The number is increased before it is stored, so numbering starts at
                            ' 1. For example, if entries 0 and 2 match keys 5 and 9, the table
                            ' becomes {1: 5, 2: 9}.
                            seqNo += 1
                            htIDTable(seqNo) = oProgramKey.KeyNo
                        End If
                    End If
                Next

                ' エンドマークの書き込み
                writer.WriteLine("@End")
                writer.Flush()

                ' The Finally block still runs after this Return and closes the writer.
                Return True

            Catch ex As Exception
                ' A file that was partly written stays on disk; only the False result shows the
                ' failure.
                Return False
            Finally

                If writer IsNot Nothing Then
                    Try
                        ' Errors from Close are ignored so that they cannot replace the result
                        ' that was already chosen.
                        writer.Close()
                    Catch ex As Exception
                    End Try

                    writer = Nothing
                End If
            End Try

        End Function


    End Class

End Namespace
