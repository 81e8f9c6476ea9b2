' Compares the web service settings read from a device against a CWebServiceSetting definition
' object and reports whether they agree. There are three Valids overloads, one each for the web
' service, print service and scan service parameters, and all take the same definition object.
' Each overload clears the shared Validater.ErrorLists, then runs its comparisons through
' chkDefineItem and its blank checks, and calls setErrorItem for each problem found. It returns
' False when the list holds any entry afterward. The error list and status live on Validater
' rather than in the call, so a caller must read the errors after one overload returns and before
' calling another, because the next call clears them.
Option Strict On

Imports MFP = DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Define.Constant.Fixed
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Define.Objects.DeviceInfoDetail
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Define.Valid.Check

Namespace Define.Valid.DeviceInfoDetail
    ''' <summary>
    ''' Holds only shared overloads, so callers use it without creating an instance.
    ''' </summary>
    Public Class WebService
        Inherits CommonCheck

        ''' <summary>
        ''' Checks the web service block with seven comparisons against the definition and one
        ''' required-value check on FriendlyName. Nothing here depends on an enable flag, so every
        ''' item is compared on every call.
        ''' </summary>
        Public Overloads Shared Function Valids( _
                    ByVal objCheckObject As MFP.Device.AdminSetting.Network.Parameter.CWebService, _
                    ByVal objDefObject As CWebServiceSetting _
                ) As Boolean
            'エラークリア
            Validater.ErrorLists.Clear()
            '===========================================
            '値チェック
            '===========================================
            With objCheckObject
                '本体機能（WebService）
                If Not chkDefineItem(.EnableSsl, objDefObject.WebService.EnableSsl) Then
                    '定義値と異なるものが存在した場合
                    setErrorItem(WEBSERVICE.WebService_EnableSsl)
                End If
                If Not chkDefineItem(.FriendlyName, objDefObject.WebService.FriendlyName) Then
                    '定義値と異なるものが存在した場合
                    setErrorItem(WEBSERVICE.WebService_FriendlyName)
                End If
                If Not chkDefineItem(.PublicationService, objDefObject.WebService.PublicationService) Then
                    '定義値と異なるものが存在した場合
                    setErrorItem(WEBSERVICE.WebService_PublicationService)
                End If
                ' The four certificate items are read through the nested VerificationStrength
                ' object on both sides, so a Nothing VerificationStrength on either side would
                ' throw NullReferenceException before any later check runs.
                If Not chkDefineItem(.VerificationStrength.ExpirationDate, objDefObject.WebService.VerificationStrength.ExpirationDate) Then
                    '定義値と異なるものが存在した場合
                    setErrorItem(WEBSERVICE.WebService_ExpirationDate)
                End If
                If Not chkDefineItem(.VerificationStrength.KeyDirections, objDefObject.WebService.VerificationStrength.KeyDirections) Then
                    '定義値と異なるものが存在した場合
                    setErrorItem(WEBSERVICE.WebService_KeyDirections)
                End If
                If Not chkDefineItem(.VerificationStrength.Chain, objDefObject.WebService.VerificationStrength.Chain) Then
                    '定義値と異なるものが存在した場合
                    setErrorItem(WEBSERVICE.WebService_Chain)
                End If
                If Not chkDefineItem(.VerificationStrength.LapseConfirmation, objDefObject.WebService.VerificationStrength.LapseConfirmation) Then
                    '定義値と異なるものが存在した場合
                    setErrorItem(WEBSERVICE.WebService_LapseConfirmation)
                End If

                ' VB Trim of Nothing gives an empty string, so a missing FriendlyName counts as
                ' blank, and so does one like "   ". ErrorStatus is set before setErrorItem is
                ' called. A blank name that also differs from the definition produces two entries
                ' for the same item.
                If Trim(.FriendlyName) = "" Then
                    Validater.ErrorStatus = ERR_STATUS.Necessary
                    setErrorItem(WEBSERVICE.WebService_FriendlyName)
                End If

            End With

            ' The result depends only on whether the shared error list has entries. For example, a
            ' single mismatch on Chain leaves one entry, and the call returns False.
            If Validater.ErrorLists.Count > 0 Then
                'ダイアログ表示
                Return False
            End If

            Return True
        End Function
        ''' <summary>
        ''' Checks the print service block against the PrintService part of the same definition
        ''' object.
        ''' </summary>
        Public Overloads Shared Function Valids( _
                    ByVal objCheckObject As MFP.Device.AdminSetting.Network.Parameter.CPrintService, _
                    ByVal objDefObject As CWebServiceSetting _
                ) As Boolean
            'エラークリア
            Validater.ErrorLists.Clear()
            '===========================================
            '値チェック
            '===========================================
            With objCheckObject
                '本体機能（WebService）
                If Not chkDefineItem(.Enable, objDefObject.PrintService.Enable) Then
                    '定義値と異なるものが存在した場合
                    setErrorItem(WEBSERVICE.PrintService_Enable)
                End If
                ' Enable is always compared, but the name, place and info checks run only when
                ' IsEnable is True. With the service off, even a blank PrinterName passes.
                If .IsEnable = True Then
                    If Not chkDefineItem(.PrinterName, objDefObject.PrintService.PrinterName) Then
                        '定義値と異なるものが存在した場合
                        setErrorItem(WEBSERVICE.PrintService_PrinterName)
                    End If
                    ' PrinterName is required: a value that is Nothing or blank after trimming is
                    ' a Necessary error.
                    If Trim(.PrinterName) = "" Then
                        Validater.ErrorStatus = ERR_STATUS.Necessary
                        setErrorItem(WEBSERVICE.PrintService_PrinterName)
                    End If
                    If Not chkDefineItem(.PlaceName, objDefObject.PrintService.PlaceName) Then
                        '定義値と異なるものが存在した場合
                        setErrorItem(WEBSERVICE.PrintService_PlaceName)
                    End If
                    ' PlaceName is optional here, so Nothing and "" both pass. Only a non-empty
                    ' value made entirely of spaces, such as "  ", fails; it is recorded as a
                    ' FormatPattern error, with the pattern value "<SPC>" set before setErrorItem.
                    ' The Nothing test must come first because reading Length on Nothing would
                    ' throw.
                    If (.PlaceName IsNot Nothing) Then
                        If (.PlaceName.Length > 0) Then
                            If Trim(.PlaceName) = "" Then
                                Validater.ErrorStatus = ERR_STATUS.FormatPattern
                                Validater.ErrorFormatPatternValue = "<SPC>"
                                setErrorItem(WEBSERVICE.PrintService_PlaceName)
                            End If
                        End If
                    End If
                    If Not chkDefineItem(.PrinterInfo, objDefObject.PrintService.PrinterInfo) Then
                        '定義値と異なるものが存在した場合
                        setErrorItem(WEBSERVICE.PrintService_PrinterInfo)
                    End If
                    ' PrinterInfo follows the same optional rule as PlaceName: empty passes,
                    ' spaces only fail with "<SPC>".
                    If (.PrinterInfo IsNot Nothing) Then
                        If (.PrinterInfo.Length > 0) Then
                            If Trim(.PrinterInfo) = "" Then
                                Validater.ErrorStatus = ERR_STATUS.FormatPattern
                                Validater.ErrorFormatPatternValue = "<SPC>"
                                setErrorItem(WEBSERVICE.PrintService_PrinterInfo)
                            End If
                        End If
                    End If
                End If

            End With

            If Validater.ErrorLists.Count > 0 Then
                'ダイアログ表示
                Return False
            End If

            Return True
        End Function
        ''' <summary>
        ''' Checks the scan service block. Unlike the print service, the place name and info are
        ''' required here, not just barred from being only spaces.
        ''' </summary>
        Public Overloads Shared Function Valids( _
                    ByVal objCheckObject As MFP.Device.AdminSetting.Network.Parameter.CScanService, _
                    ByVal objDefObject As CWebServiceSetting _
                ) As Boolean
            'エラークリア
            Validater.ErrorLists.Clear()
            '===========================================
            '値チェック
            '===========================================
            With objCheckObject
                '本体機能（WebService）
                If Not chkDefineItem(.Enable, objDefObject.ScanService.Enable) Then
                    '定義値と異なるものが存在した場合
                    setErrorItem(WEBSERVICE.ScanService_Enable)
                End If
                ' As with the print service, only Enable is compared when IsEnable is False.
                If .IsEnable = True Then
                    If Not chkDefineItem(.ScannerName, objDefObject.ScanService.ScannerName) Then
                        '定義値と異なるものが存在した場合
                        setErrorItem(WEBSERVICE.ScanService_ScannerName)
                    End If
                    If Trim(.ScannerName) = "" Then
                        Validater.ErrorStatus = ERR_STATUS.Necessary
                        setErrorItem(WEBSERVICE.ScanService_ScannerName)
                    End If
                    If Not chkDefineItem(.PlaceName, objDefObject.ScanService.PlaceName) Then
                        '定義値と異なるものが存在した場合
                        setErrorItem(WEBSERVICE.ScanService_PlaceName)
                    End If
                    ' A blank PlaceName, including Nothing, is a Necessary error here, whereas the
                    ' print service overload lets it be empty.
                    If Trim(.PlaceName) = "" Then
                        Validater.ErrorStatus = ERR_STATUS.Necessary
                        setErrorItem(WEBSERVICE.ScanService_PlaceName)
                    End If
                    If Not chkDefineItem(.ScannerInfo, objDefObject.ScanService.ScannerInfo) Then
                        '定義値と異なるものが存在した場合
                        setErrorItem(WEBSERVICE.ScanService_ScannerInfo)
                    End If
                    If Trim(.ScannerInfo) = "" Then
                        Validater.ErrorStatus = ERR_STATUS.Necessary
                        setErrorItem(WEBSERVICE.ScanService_ScannerInfo)
                    End If
                    ' TimeOut is only compared with the definition and has no blank check.
                    If Not chkDefineItem(.TimeOut, objDefObject.ScanService.TimeOut) Then
                        '定義値と異なるものが存在した場合
                        setErrorItem(WEBSERVICE.ScanService_TimeOut)
                    End If
                End If

            End With

            If Validater.ErrorLists.Count > 0 Then
                'ダイアログ表示
                Return False
            End If

            Return True
        End Function
    End Class
End Namespace
