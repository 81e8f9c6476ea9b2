' Imports the address book of an NDL3S4S device. GetData fetches the book as CSV text through the
' KMPSDAOldDevice import component and turns it into a two-dimensional array indexed (column,
' row). ImportAbbr walks that array and builds one CAbbr per E-mail or Fax row, adding each
' straight to the caller's collection. The request options decide which row kinds are kept, and
' the window handle is only passed on to SearchKeySetting to derive each entry's search key. A
' nonzero code from the device call is returned unchanged, any exception yields -1, and a
' completed pass returns 0.
Imports DRADEVIO.bt.psa.v2.Library.FileUtility
Imports KMPSDAOldDevice
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Address
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Data.Info
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Address.Parameter
Imports System
Imports Ime32Lib

Namespace Process.Device
    ''' <summary>
    ''' NDL3S4Sシータスモデルの装置設定値インポート処理クラス
    ''' </summary>
    Public Class NDL3S4S

        ''' <summary>
        ''' CSVファイルよりデータを取得するときの列番号(配列番号)
        ''' </summary>
        ''' <remarks></remarks>
        Private Const FIELD_NUMBER As Integer = 0
        Private Const FIELD_TYPE As Integer = 1
        ''' <summary>
        ''' Name column: used both as the entry's name and as the text its search key is derived
        ''' from.
        ''' </summary>
        Private Const FIELD_NAME As Integer = 2
        ''' <summary>
        ''' Address column: holds the e-mail address on E-mail rows and the fax number on Fax rows,
        ''' both read through this one index.
        ''' </summary>
        Private Const FIELD_ADDRESS As Integer = 3
        Private Const FIELD_FCODE As Integer = 4
        Private Const FIELD_FCODE_PASSWD As Integer = 5
        Private Const FIELD_TRANSMISSION As Integer = 6
        Private Const FIELD_BATCH_TIME As Integer = 7
        ''' <summary>
        ''' Advance-mode column: slash-separated text whose first item is the paper width and third
        ''' item the coding method; it is parsed only for E-mail rows.
        ''' </summary>
        Private Const FIELD_ADVANCE_MODE As Integer = 8

        ''' <summary>
        ''' アドレス帳データを読み込む
        ''' </summary>
        ''' <param name="strIPAddress">装置のIPAddress</param>
        ''' <param name="strPassWord">Param</param>
        ''' <param name="objAbbrDataCollection">CAbbrCollection</param>
        ''' <param name="objAbbrRequestItems">CAbbrRequestItems</param>
        ''' <returns>int</returns>
        ''' <remarks></remarks>
        Public Shared Function ImportAbbr(ByVal strIPAddress As String, _
                                          ByVal strPassWord As String, _
                                          ByRef objAbbrDataCollection As CAbbrCollection, _
                                          ByVal objAbbrRequestItems As CAbbrRequestItems, ByVal handle As IntPtr) As Integer

            ' Filled ByRef by GetData as a (column, row) table; the loop below runs only after
            ' GetData has returned 0.
            Dim strDataArray As String(,) = Nothing ' CSVデータの内容を格納する
            ' Holds the pieces of the advance-mode cell for the row being built; it is overwritten
            ' only when that cell is not empty.
            Dim strAdv As String()

            Try

                Dim intRetVal As Integer ' 処理実行結果格納用
                Dim i As Integer
                Dim lpAbbr As CAbbr
                Dim lpFcodeAbbr As CAbbr

                ' CSV Data 取得(20101011 追加)
                intRetVal = GetData(strIPAddress, strPassWord, strDataArray)
                ' A nonzero result from the device call is returned as is, before any row is read,
                ' so the collection is left unchanged.
                If intRetVal <> 0 Then
                    Return intRetVal
                End If
                ' Rows run from index 1 to the last row, so row 0 is never turned into an entry;
                ' the second dimension is the row and the first the column.
                For i = 1 To strDataArray.GetUpperBound(1)
                    ' Column 1 holds the destination type; rows with an empty type are skipped,
                    ' and because both sides are upper-cased, spellings such as "e-mail" or "FAX"
                    ' also match.
                    If strDataArray(1, i) <> "" Then
                        Select Case strDataArray(1, i).ToUpper()
                            ' E-mail rows become Internet fax entries and are gated by the IFax
                            ' request option, not by the Email one.
                            Case "E-mail".ToUpper
                                If objAbbrRequestItems.SendModeOptions.IFax Then
                                    lpAbbr = New CAbbr

                                    With lpAbbr
                                        ' The whole name cell is handed to SearchKeySetting
                                        ' together with the window handle and the Japan flag from
                                        ' the request options.
                                        .SearchKey = SearchKeySetting.GetSearchKey(handle, strDataArray(FIELD_NAME, i), objAbbrRequestItems.SendModeOptions.IsJapan)
                                        .Name = strDataArray(FIELD_NAME, i)

                                        With .SendConfiguration
                                            .SendGroup = "Scan"
                                            With .AddressInfo
                                                .SendMode = "Ifax"
                                                With .IfaxMode
                                                    .ToInfo = strDataArray(FIELD_ADDRESS, i)
                                                End With
                                            End With
                                        End With

                                        With .FaxConfiguration
                                            With .IfaxMode
                                                ' Only a non-empty advance-mode cell sets capability
                                                ' flags; otherwise the IfaxMode capability stays as
                                                ' the new CAbbr created it.
                                                If strDataArray(FIELD_ADVANCE_MODE, i) <> "" Then
                                                    ' 1行目には装置仕様びいては項目の定義情報が書かれているので無視
                                                    ' 先ずは記号文字でスプリット                             
                                                    strAdv = strDataArray(FIELD_ADVANCE_MODE, i).Split("/"c)

                                                    ' 1つ目の項目は用紙幅
                                                    If strAdv(0) <> "" Then
                                                        ' Example: "letter/x/MMR" splits into three parts;
                                                        ' "LETTER" sets IsIfaxCapability and the A4 width
                                                        ' flag, the second part is ignored, and the third
                                                        ' part sets the MMR flag. A width text not listed
                                                        ' here sets nothing.
                                                        Select Case strAdv(0).ToUpper
                                                            Case "A4".ToUpper, "Letter".ToUpper
                                                                .Capability.IsIfaxCapability = True
                                                                .Capability.PaperCapability.IsFaxOriginalWidthA4 = True
                                                            Case "B4".ToUpper
                                                                .Capability.IsIfaxCapability = True
                                                                .Capability.PaperCapability.IsFaxOriginalWidthB4 = True
                                                            ' Ledger shares the A3 width flag, just as Letter
                                                            ' shares the A4 one above.
                                                            Case "A3".ToUpper, "Ledger".ToUpper
                                                                .Capability.IsIfaxCapability = True
                                                                .Capability.PaperCapability.IsFaxOriginalWidthA3 = True
                                                        End Select
                                                    End If

                                                    ' 3つ目の項目は符号化方式
                                                    If strAdv.GetUpperBound(0) > 1 Then
                                                        ' Reached only when the split produced at least
                                                        ' three parts, so "A4" or "A4/x" never touch the
                                                        ' compression flags and cannot index past the array.
                                                        If strAdv(2) <> "" Then
                                                            ' Each recognised coding method also turns on
                                                            ' IsIfaxCapability, so a row with a known
                                                            ' compression but an unknown width still counts as
                                                            ' Internet fax capable.
                                                            Select Case strAdv(2).ToUpper
                                                                Case "MR".ToUpper
                                                                    .Capability.IsIfaxCapability = True
                                                                    .Capability.Compression.IsMr = True
                                                                Case "MMR".ToUpper
                                                                    .Capability.IsIfaxCapability = True
                                                                    .Capability.Compression.IsMmr = True
                                                                Case "MH".ToUpper
                                                                    .Capability.IsIfaxCapability = True
                                                                    .Capability.Compression.IsMh = True
                                                            End Select
                                                        End If
                                                    End If
                                                End If
                                            End With
                                        End With
                                    End With
                                    ' Added only when the IFax option is on; a fresh CAbbr is
                                    ' created for every matching row, so entries never share one
                                    ' object.
                                    objAbbrDataCollection.Add(lpAbbr)
                                End If

                            ' Fax rows carry only the name, search key and phone number; the
                            ' advance-mode column is not read for them.
                            Case "Fax".ToUpper
                                ' Fax rows are kept only when the Fax request option is on.
                                If objAbbrRequestItems.SendModeOptions.Fax Then
                                    lpFcodeAbbr = New CAbbr

                                    With lpFcodeAbbr
                                        .SearchKey = SearchKeySetting.GetSearchKey(handle, strDataArray(FIELD_NAME, i), objAbbrRequestItems.SendModeOptions.IsJapan)
                                        .Name = strDataArray(FIELD_NAME, i)

                                        With .SendConfiguration
                                            .SendGroup = "Fax"
                                            With .AddressInfo
                                                .SendMode = "Fax"
                                                With .FaxMode
                                                    .PhoneNumber = strDataArray(FIELD_ADDRESS, i)
                                                End With
                                            End With
                                        End With
                                    End With


                                    objAbbrDataCollection.Add(lpFcodeAbbr)
                                End If

                        End Select
                    End If
                Next i

                ' 0 is returned once all rows have been visited, even if no row matched and
                ' nothing was added.
                Return 0
            Catch ex As Exception
                'ログへ出力してもいい
                Return -1
            Finally
                ' Clearing the locals in Finally happens on every exit path, including the early
                ' return of a device error and the -1 of an exception.
                strDataArray = Nothing
                strAdv = Nothing
            End Try
        End Function

        ''' <summary>
        ''' NDL3S4Sに登録されているデータを取得
        ''' </summary>
        ''' <param name="strIPAddress">装置IPアドレス</param>
        ''' <param name="strDataArray">CSVデータ記録用配列</param>
        ''' <returns>0:成功,1より大きい:失敗</returns>
        ''' <remarks></remarks>
        Private Shared Function GetData(ByVal strIPAddress As String, _
                                        ByVal strPassWord As String, _
                                        ByRef strDataArray As String(,)) As Integer

            Dim lpMFP As KMPSDAOldDevice.CImport
            Dim strCsv As String = ""
            Dim ret As Integer
            ' A new import component is created for each call, and its reference is dropped
            ' straight after the single device read.
            lpMFP = New KMPSDAOldDevice.CImportClass
            ' The device call fills strCsv through its last argument and reports success as 0.
            ret = lpMFP.Import_NDL3S4S_Abbr(strIPAddress, strPassWord, strCsv)
            lpMFP = Nothing

            If ret <> 0 Then
                Return ret
            End If

            ' The CSV text is split on commas into the (column, row) table that ImportAbbr
            ' indexes.
            CConvCsv.ToArray(strCsv, ",", strDataArray, True)

            ' Reached only after a 0 device result, so a successful read always returns 0 here.
            Return 0
        End Function
    End Class
End Namespace
