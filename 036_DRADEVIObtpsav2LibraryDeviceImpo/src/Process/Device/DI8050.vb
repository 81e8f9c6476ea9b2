' Fetches Abbr records from a device through KMPSDAOldDevice.CImport using IP address, user name
' and password, and turns every data row into an email entry in the caller's collection. GetData
' splits the returned text on tabs into an array that ImportAbbr reads as (column, row), skipping
' rows 0 and 1 and taking the name from column 0 and the recipient from column 1. The result is 0
' on success, the device's nonzero code on a failed fetch, and -1 on any exception.
Imports DRADEVIO.bt.psa.v2.Library.PSLibrary
Imports Ime32Lib.CConvert
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Address
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Data.Info
Imports DRADEVIO.bt.psa.v2.Library.FileUtility

Namespace Process.Device
    Public Class DI8050

        Public Overloads Shared Function ImportAbbr(ByVal strIPAddress As String, ByVal strUserName As String, _
                                            ByVal strPassWord As String, _
                                            ByRef objAbbrDataCollection As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, _
                                            ByVal objAbbrRequestItems As DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Data.Info.CAbbrRequestItems, _
                                            ByVal handle As IntPtr _
                                         ) As Integer

            Dim intRet As Integer
            Dim RowCount As Integer
            Dim strResultArray As String(,) = Nothing
            Dim objWorkAbbrData As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr

            Try
                'Eメール送信モードがOFFの場合 --> 何もすることがないので終わる
                If objAbbrRequestItems.SendModeOptions.Email = False Then Return 0

                intRet = GetData(strIPAddress, strUserName, strPassWord, strResultArray)
                If intRet <> 0 Then Return intRet

                ' No row is filtered: a blank name or address still produces an entry, and fewer
                ' than three rows add nothing.
                For RowCount = 2 To strResultArray.GetUpperBound(1)
                    objWorkAbbrData = New DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr
                    With objWorkAbbrData
                        .SearchKey = SearchKeySetting.GetSearchKey(handle, strResultArray(0, RowCount), objAbbrRequestItems.SendModeOptions.IsJapan)
                        .Name = strResultArray(0, RowCount)
                        With .SendConfiguration
                            .SendGroup = "Scan"
                            With .AddressInfo
                                .SendMode = "Email"
                                With .EmailMode
                                    .ToInfo = strResultArray(1, RowCount)
                                End With
                            End With
                        End With
                    End With
                    objAbbrDataCollection.Add(objWorkAbbrData)
                Next

                Return 0
            Catch ex As Exception
                ' Entries added before an exception stay in objAbbrDataCollection.
                Return -1
            End Try

        End Function

        Private Shared Function GetData(ByVal sIPAddress As String, ByVal sUserName As String, ByVal sPassWord As String, ByRef strDataArray As String(,)) As Integer
            Dim strResult As String = ""
            Dim objDeviceControl As New KMPSDAOldDevice.CImport
            Dim intRet As Integer

            ' A user name is sent along with the password; a nonzero code is returned before any
            ' splitting, leaving strDataArray untouched.
            intRet = objDeviceControl.Import_8050_Abbr(sIPAddress, sUserName, sPassWord, strResult)
            objDeviceControl = Nothing

            If intRet <> 0 Then Return intRet

            CConvText.ToArray(strResult, ControlChars.Tab, strDataArray)

            Return 0
        End Function

    End Class
End Namespace
