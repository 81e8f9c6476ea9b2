' Checks a device's Web service parameters against a CWebServiceSetting definition, with one
' Valids overload each for the general Web service, print service and scan service settings. Each
' overload clears the shared Validater.ErrorLists, runs chkDefineItem on every field against its
' matching definition entry, and hands the Fixed.WEBSERVICE key of a failing field to
' setErrorItem. It returns True only when ErrorLists is empty afterwards. Because the list is
' shared and cleared at the start of every call, a caller must read the errors of one overload
' before calling another. Required text fields get an extra blank check that sets ErrorStatus to
' Necessary.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Define.Constant
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Define.Constant.Fixed
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Define.Objects.DeviceInfoDetail
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Define.Valid.Check

Namespace Define.Valid.DeviceInfoDetail

    Public Class WebService
        Inherits CommonCheck

#Region "モニタ デバイス情報 項目定義チェックメソッド"

        Public Shared Function Valids(ByVal objCheckObject As Parameter.CWebService, ByVal objDefObject As CWebServiceSetting) As Boolean
            ' Clearing first drops errors left by any earlier Valids call on the shared Validater,
            ' so the result below reflects only this call's checks.
            Validater.ErrorLists.Clear()

            With objCheckObject
                ' [WebService]EnableSsl
                If Not chkDefineItem(.EnableSsl, objDefObject.WebService.EnableSsl) Then
                    setErrorItem(Fixed.WEBSERVICE.WebService_EnableSsl)
                End If
                ' [WebService]FriendlyName
                If Not chkDefineItem(.FriendlyName, objDefObject.WebService.FriendlyName) Then
                    setErrorItem(Fixed.WEBSERVICE.WebService_FriendlyName)
                End If
                ' Trim turns a Nothing or all-space name such as "   " into "", so both count as
                ' missing; a value that also failed chkDefineItem gets its item key passed to
                ' setErrorItem a second time.
                If Trim(.FriendlyName) = "" Then
                    Validater.ErrorStatus = ERR_STATUS.Necessary
                    setErrorItem(Fixed.WEBSERVICE.WebService_FriendlyName)
                End If
            End With

            ' The outcome rests only on whether ErrorLists has entries after all checks, not on
            ' which checks failed or how many.
            If Validater.ErrorLists.Count > 0 Then
                Return False
            Else
                Return True
            End If
        End Function

        Public Shared Function Valids(ByVal objCheckObject As Parameter.CPrintService, ByVal objDefObject As CWebServiceSetting) As Boolean
            Validater.ErrorLists.Clear()

            With objCheckObject
                '[PrintService]Enable
                If Not chkDefineItem(.Enable, objDefObject.PrintService.Enable) Then
                    setErrorItem(Fixed.WEBSERVICE.PrintService_Enable)
                End If
                ' When IsEnable is False only Enable is checked, so a disabled print service may
                ' carry any name, place or info without failing.
                If .IsEnable Then
                    '[PrintService]PrinterName
                    If Not chkDefineItem(.PrinterName, objDefObject.PrintService.PrinterName) Then
                        setErrorItem(Fixed.WEBSERVICE.PrintService_PrinterName)
                    End If
                    ' PrinterName is the only print field that must be non-blank; PlaceName and
                    ' PrinterInfo need only pass their definition checks.
                    If Trim(.PrinterName) = "" Then
                        Validater.ErrorStatus = ERR_STATUS.Necessary
                        setErrorItem(Fixed.WEBSERVICE.PrintService_PrinterName)
                    End If
                    '[PrintService]PlaceName
                    If Not chkDefineItem(.PlaceName, objDefObject.PrintService.PlaceName) Then
                        setErrorItem(Fixed.WEBSERVICE.PrintService_PlaceName)
                    End If
                    '[PrintService]PrinterInfo
                    If Not chkDefineItem(.PrinterInfo, objDefObject.PrintService.PrinterInfo) Then
                        setErrorItem(Fixed.WEBSERVICE.PrintService_PrinterInfo)
                    End If
                End If
            End With

            If Validater.ErrorLists.Count > 0 Then
                Return False
            Else
                Return True
            End If
        End Function

        Public Shared Function Valids(ByVal objCheckObject As Parameter.CScanService, ByVal objDefObject As CWebServiceSetting) As Boolean
            Validater.ErrorLists.Clear()

            With objCheckObject
                '[ScanService]Enable
                If Not chkDefineItem(.Enable, objDefObject.ScanService.Enable) Then
                    setErrorItem(Fixed.WEBSERVICE.ScanService_Enable)
                End If
                ' As with the print service, a disabled scan service has only Enable checked; when
                ' enabled, ScannerName, PlaceName and ScannerInfo must each be non-blank after
                ' trimming, while TimeOut is only checked against its definition.
                If .IsEnable Then
                    '[ScanService]ScannerName
                    If Not chkDefineItem(.ScannerName, objDefObject.ScanService.ScannerName) Then
                        setErrorItem(Fixed.WEBSERVICE.ScanService_ScannerName)
                    End If
                    If Trim(.ScannerName) = "" Then
                        Validater.ErrorStatus = ERR_STATUS.Necessary
                        setErrorItem(Fixed.WEBSERVICE.ScanService_ScannerName)
                    End If
                    '[ScanService]PlaceName
                    If Not chkDefineItem(.PlaceName, objDefObject.ScanService.PlaceName) Then
                        setErrorItem(Fixed.WEBSERVICE.ScanService_PlaceName)
                    End If
                    If Trim(.PlaceName) = "" Then
                        Validater.ErrorStatus = ERR_STATUS.Necessary
                        setErrorItem(Fixed.WEBSERVICE.ScanService_PlaceName)
                    End If
                    '[ScanService]ScannerInfo
                    If Not chkDefineItem(.ScannerInfo, objDefObject.ScanService.ScannerInfo) Then
                        setErrorItem(Fixed.WEBSERVICE.ScanService_ScannerInfo)
                    End If
                    If Trim(.ScannerInfo) = "" Then
                        Validater.ErrorStatus = ERR_STATUS.Necessary
                        setErrorItem(Fixed.WEBSERVICE.ScanService_ScannerInfo)
                    End If
                    '[ScanService]TimeOut
                    If Not chkDefineItem(.TimeOut, objDefObject.ScanService.TimeOut) Then
                        setErrorItem(Fixed.WEBSERVICE.ScanService_TimeOut)
                    End If
                End If
            End With
            If Validater.ErrorLists.Count > 0 Then
                Return False
            Else
                Return True
            End If
        End Function

#End Region

    End Class
End Namespace
