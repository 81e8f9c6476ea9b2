' Writes S/MIME certificate data into a package file: a file header, a data header, a column
' header line, one record per matching entry of the S/MIME list, and a closing "@End" line. One
' variant looks entries up in an abbreviation collection by number, the other in a program-key
' collection. Before serializing each found entry, the certificate bytes are converted to hex text
' and stored in that entry's send configuration, so the collection objects themselves are changed.
' htIDTable maps each record's 1-based position in the file to the entry number it came from. Any
' exception makes the method return False instead of throwing, and the writer is always closed in
' Finally.
Namespace Utility
    Partial Public Class CMessageUtility
        ''' <summary>
        ''' アドレスデータパッケージ作成(SMime)
        ''' </summary>
        ''' <param name="OapMajor">OAPバージョン(メジャー)</param>
        ''' <param name="OapMinor">OAPバージョン(マイナー)</param>
        ''' <param name="inProductName">プロダクト名</param>
        Public Overloads Shared Function MakeAbbrSmimePackageDataVLAN(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, _
                                                                      ByVal fileName As String, ByVal SMimeList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.Parameter.CSMimeSettingList, _
                                                                      ByVal oAbbrCollection As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CAbbrCollection, ByRef htIDTable As Hashtable) As Boolean

            ' Starts as Nothing so Finally can tell whether the file was ever opened.
            Dim sw As System.IO.StreamWriter = Nothing
            Dim OapString As String
            Dim oFileHeader As DRADEVIO.bt.psa.v4.Utility.PackageData.FileHeader
            Dim oDataHeader As DRADEVIO.bt.psa.v4.Utility.PackageData.DataHeader
            ' Counts only records actually written and serves as the 1-based key into htIDTable.
            Dim valueRecordCount As Integer = 0
            Dim iAbbrNo As Integer

            Try

                oFileHeader = New DRADEVIO.bt.psa.v4.Utility.PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                oDataHeader = New DRADEVIO.bt.psa.v4.Utility.PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.AbbrSmime)
                ' Replaced before the file is opened, so after a later failure the caller sees
                ' only entries from this call, possibly a partial set.
                htIDTable = New Hashtable

                ' False overwrites any existing file instead of appending to it.
                sw = New System.IO.StreamWriter(fileName, False)

                '---- ヘッダー部をファイルに出力 -------------------------------
                sw.WriteLine(oFileHeader.GetLine())
                sw.WriteLine(oDataHeader.GetLine())
                OapString = DataObjectV74.Device.Address.CAbbr.GetSmimePackageHeader(True)
                sw.WriteLine(OapString)
                ''---- データ部をファイルに出力 ---------------------------------
                For i As Integer = 0 To SMimeList.Count - 1 Step 1
                    ' An exact, case-sensitive match, so an entry typed "abbr" is skipped here,
                    ' while the program-key variant compares ignoring case.
                    If SMimeList(i).AddressType = "Abbr" Then
                        iAbbrNo = SMimeList(i).AddressNo
                        ' When no entry has this number, the result is Nothing and the list item
                        ' is skipped, with no record and no ID table entry.
                        Dim saved As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CAbbr = oAbbrCollection.ItemByAbbrNo(iAbbrNo)
                        If saved IsNot Nothing Then
                            ' The hex certificate must be set before GetSmimePackageDataRecord so
                            ' that it appears in the serialized record.
                            saved.SendConfiguration.AddressInfo.CertificationData = byteArrayToHexString(SMimeList(i).CertData)
                            OapString = saved.GetSmimePackageDataRecord(True)
                            sw.WriteLine(normalizedForPackageData(OapString))
                            valueRecordCount += 1
                            ' Example: list items Abbr 5 (found), ProgramKey 2, Abbr 9 (not
                            ' found), Abbr 12 (found) give {1→5, 2→12}.
                            htIDTable(valueRecordCount) = saved.AbbrNo
                        End If
                    End If
                Next


                ''---- OAPデータ部終端をファイルに出力  ------------------------------
                sw.WriteLine("@End")

                ' Close in Finally runs after this and flushes the buffered lines to disk.
                Return True
            Catch ex As Exception
                Return False
            Finally
                ' Errors from Close are swallowed so that cleanup never replaces the value already
                ' returned.
                If sw IsNot Nothing Then
                    Try
                        sw.Close()
                    Catch ex As Exception
                    End Try
                    sw = Nothing
                End If
            End Try

        End Function
        ''' <summary>
        ''' アドレスデータパッケージ作成(SMime)
        ''' </summary>
        ''' <param name="OapMajor">OAPバージョン(メジャー)</param>
        ''' <param name="OapMinor">OAPバージョン(マイナー)</param>
        ''' <param name="inProductName">プロダクト名</param>
        Public Overloads Shared Function MakeProgramKeySmimePackageDataVLAN(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, _
                                                                            ByVal fileName As String, ByVal SMimeList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.Parameter.CSMimeSettingList, _
                                                                            ByVal oProgramKeyCollection As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CProgramKeyCollection, ByRef htIDTable As Hashtable) As Boolean

            Dim sw As System.IO.StreamWriter = Nothing
            Dim OapString As String
            Dim oFileHeader As DRADEVIO.bt.psa.v4.Utility.PackageData.FileHeader
            Dim oDataHeader As DRADEVIO.bt.psa.v4.Utility.PackageData.DataHeader
            Dim valueRecordCount As Integer = 0
            Dim iKeyNo As Integer

            Try

                oFileHeader = New DRADEVIO.bt.psa.v4.Utility.PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                oDataHeader = New DRADEVIO.bt.psa.v4.Utility.PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.AbbrSmime)
                htIDTable = New Hashtable

                sw = New System.IO.StreamWriter(fileName, False)

                '---- ヘッダー部をファイルに出力 -------------------------------
                sw.WriteLine(oFileHeader.GetLine())
                sw.WriteLine(oDataHeader.GetLine())
                OapString = DataObjectV74.Device.Address.CProgramKey.GetSmimePackageHeader(True)
                sw.WriteLine(OapString)

                ''---- データ部をファイルに出力 ---------------------------------
                For i As Integer = 0 To SMimeList.Count - 1 Step 1
                    ' Upper-casing both sides makes the match case-insensitive, so "ProgramKey"
                    ' and "programkey" both qualify.
                    If SMimeList(i).AddressType.ToUpper.Equals("PROGRAMKEY".ToUpper) Then
                        iKeyNo = SMimeList(i).AddressNo
                        Dim saved As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CProgramKey = oProgramKeyCollection.ItemByKeyNo(iKeyNo)
                        If saved IsNot Nothing Then
                            saved.SendConfiguration.AddressInfo.CertificationData = byteArrayToHexString(SMimeList(i).CertData)
                            OapString = saved.GetSmimePackageDataRecord(True)
                            sw.WriteLine(normalizedForPackageData(OapString))
                            valueRecordCount += 1
                            ' Key is the record's position in the file and the value is the
                            ' program key number, the same layout as the abbreviation variant.
                            htIDTable(valueRecordCount) = saved.KeyNo
                        End If
                    End If
                Next
                ''---- OAPデータ部終端をファイルに出力  ------------------------------
                sw.WriteLine("@End")
                ' The output is flushed explicitly before returning, and Close in Finally flushes
                ' again.
                sw.Flush()

                Return True
            Catch ex As Exception
                Return False
            Finally
                If sw IsNot Nothing Then
                    Try
                        sw.Close()
                    Catch ex As Exception
                    End Try
                    sw = Nothing
                End If
            End Try

        End Function

    End Class
End Namespace
