' Imports abbreviated-address entries from an A4MFCS device and turns them into CAbbr objects.
' ImportAbbr first calls GetData, which fetches the device's address list as one comma-separated
' text through the old-device import object. GetData splits that text into a two-dimensional array
' indexed by field and row. ImportAbbr then walks the rows, appending E-mail entries as Ifax scan
' destinations and Fax entries as fax destinations to the caller's collection, each only when its
' send mode is requested. It returns 0 on success, a nonzero device code passed through, or -1 on
' any exception.
Imports DRADEVIO.bt.psa.v2.Library.FileUtility
Imports DRADEVIO.bt.psa.v2.DataObject

Namespace Process.Device
Public Class A4MFCS
    ''' <summary>
    ''' Field positions within a row, used as the first index of the array filled by GetData.
    ''' </summary>
    Const FIELD_NUMBER As Integer = 0
    Const FIELD_TYPE As Integer = 1
    Const FIELD_NAME As Integer = 2
    Const FIELD_ADDRESS As Integer = 3
    Const FIELD_FCODE As Integer = 4
    Const FIELD_FCODE_PASSWD As Integer = 5
    Const FIELD_TRANSMISSION As Integer = 6
    Const FIELD_BATCH_TIME As Integer = 7
    Const FIELD_ADVANCE_MODE As Integer = 8
    Public Shared Function ImportAbbr(ByVal strIPAddress As String, ByVal strPassWord As String, ByRef objAbbrDataCollection As DataObject.Device.Address.CAbbrCollection, _
                                      ByVal objAbbrRequestItems As Data.Info.CAbbrRequestItems, _
                                      ByVal handle As IntPtr) As Integer

        Dim ret As Integer

        Dim strFileData(,) As String = Nothing
        Try
            ret = GetData(strIPAddress, strPassWord, strFileData)
            If ret <> 0 Then
                Return ret
            End If
            Dim objAbbr As DataObject.Device.Address.CAbbr = Nothing
            ' Row 0 is skipped and rows start at index 1 in the second dimension. If GetData left
            ' the array Nothing, GetUpperBound throws and -1 is returned.
            For i As Integer = 1 To strFileData.GetUpperBound(1)
                If strFileData(FIELD_TYPE, i) <> "" Then
                    ' Both sides are upper-cased, so the type matches regardless of case, e.g.
                    ' "e-mail" or "FAX"; other types add nothing.
                    Select Case strFileData(FIELD_TYPE, i).ToUpper
                        Case "E-mail".ToUpper
                            If objAbbrRequestItems.SendModeOptions.IFax Then
                                ' Each accepted row creates its own CAbbr, so entries never share
                                ' an instance.
                                objAbbr = New DataObject.Device.Address.CAbbr
                                With objAbbr
                                    .SearchKey = SearchKeySetting.GetSearchKey(handle, strFileData(FIELD_NAME, i), _
                                                                               objAbbrRequestItems.SendModeOptions.IsJapan)
                                    .Name = strFileData(FIELD_NAME, i)
                                    With .SendConfiguration
                                        .SendGroup = "Scan"
                                        With .AddressInfo
                                            .SendMode = "Ifax"
                                            With .IfaxMode
                                                .ToInfo = strFileData(FIELD_ADDRESS, i)
                                            End With
                                        End With
                                    End With
                                End With
                                ' Entries are appended to the caller's collection as they are
                                ' built, so any added before an exception stay there when -1 is
                                ' returned.
                                objAbbrDataCollection.Add(objAbbr)
                            End If
                        Case "Fax".ToUpper
                            If objAbbrRequestItems.SendModeOptions.Fax Then
                                Dim objAbbr_a4mfcs As DataObject.Device.Address.CAbbr = New DataObject.Device.Address.CAbbr
                                With objAbbr_a4mfcs
                                    .SearchKey = SearchKeySetting.GetSearchKey(handle, strFileData(FIELD_NAME, i), _
                                                                              objAbbrRequestItems.SendModeOptions.IsJapan)
                                    .Name = strFileData(FIELD_NAME, i)
                                    With .SendConfiguration
                                        .SendGroup = "Fax"
                                        With .AddressInfo
                                            .SendMode = "Fax"
                                            With .FaxMode
                                                .PhoneNumber = strFileData(FIELD_ADDRESS, i)
                                            End With
                                        End With
                                    End With
                                End With
                                objAbbrDataCollection.Add(objAbbr_a4mfcs)
                            End If

                    End Select
                End If
            Next
            Return 0
        Catch ex As Exception
            ' Any exception, whether from GetSearchKey, the collection or the array, is reported
            ' only as -1.
            Return -1
        End Try
    End Function

    Private Shared Function GetData(ByVal strIPAddress As String, ByVal strPassWord As String, ByRef strDataArray As String(,)) As Integer
        Dim ret As Integer
        Dim strFileInfo As String = ""
        Dim objOldDevice As KMPSDAOldDevice.CImport = New KMPSDAOldDevice.CImportClass
        ' A nonzero code from the device call is returned unchanged, and strDataArray is left as
        ' it was.
        ret = objOldDevice.Import_A4MFCS_Abbr(strIPAddress, strPassWord, strFileInfo)
        ' The import object reference is dropped before the text is split; only strFileInfo is
        ' used afterwards.
        objOldDevice = Nothing
        If ret <> 0 Then
            Return ret
        End If
        ' strFileInfoをカンマ区切り(前後のスペースは削る)で
        ' 文字列配列に格納する
        CConvCsv.ToArray(strFileInfo, ",", strDataArray, True)

        Return 0
    End Function
End Class
End Namespace
