' Turns device reply XML into setting objects and turns setting objects back into XML or package
' data files. The Set* methods load the reply into an XmlDocument and return False when their root
' element is missing. Otherwise they copy element text into fields of the object passed ByRef, and
' a field keeps its old value when its text is absent. The Get* methods go the other way: they
' serialize a network sub-object, or build a Box fragment by hand. The three Make*ForDelete
' methods write a file with a file header, a data header and a package header. After the headers
' comes one record per item flagged Deleted, then an @End line. A Hashtable maps each record's
' position to that item's number. None of these methods keep state between calls.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AuthInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminInfo.EnableFunctionInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminInfo.DeviceDetailInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminInfo.DeviceDetailInfo.NetworkState
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminInfo.UserList
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.DeviceStatus
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.DeviceStatus.ApausedJobManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.DeviceStatus.JobLogPrintManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.DeviceStatus.Setting
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.DeviceStatus.StationarySetting
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.DeviceStatus.SystemSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.DeviceStatus.SystemSetting.DeviceSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.DeviceStatus.SystemSetting.MemoryReceiveSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.DeviceStatus.SystemSetting.PrintSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.DeviceStatus.SystemSetting.Timer
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.PackageData
Imports Assert = DRADEVIO.bt.psa.v4.Utility.Assert
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Scan
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.DeviceStatus.SystemSetting.GeneralSetting


Namespace Utility
Partial Public Class CMessageUtility


    ''' <summary>
    ''' Returns False only when the reply root is missing. That root is the one query here that uses
    ''' the m prefix bound to MessageNamespace. Nothing in this method sits inside a Try, so a
    ''' malformed document or a missing text node throws to the caller.
    ''' </summary>
    Public Shared Function SetEnableFunctionInfo2(ByVal xmlMessage As String, _
    ByVal MessageNamespace As String, _
     ByRef EnableFunctionInfo As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminInfo.CEnableFunctionInfo2) As Boolean

        Dim xmlDoc As New Xml.XmlDocument
        ' LoadXml throws XmlException on malformed input. Every Set method here calls it before
        ' any Try, so bad XML never becomes a False return.
        xmlDoc.LoadXml(xmlMessage)

        Dim nsmgr As New Xml.XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        Dim function_SelectNode As Xml.XmlNode = xmlDoc.SelectSingleNode("//m:AppResGetEnableFunctionInfo2", nsmgr)

        If function_SelectNode Is Nothing Then
            Return False
        End If

        '(1)DeviceSerialNumberの取得

        Dim EnableFunctionNode As Xml.XmlNode
        ' The serial number is read with no presence check and is taken from the first
        ' DeviceSerialNumber in the document. If it is missing, .Value on Nothing throws
        ' NullReferenceException.
        EnableFunctionInfo.DeviceSerialNumber = xmlDoc.SelectSingleNode("//DeviceSerialNumber/text()").Value
        ' The field is reset before the loop. With zero FunctionBitStatus elements, it ends as
        ' this fresh instance instead of keeping an older value.
        EnableFunctionInfo.FunctionBitStatus = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminInfo.EnableFunctionInfo.CFunctionBitStatus()

        '(2)FunctionBitStatusの取得
        Dim idx As Integer = 0
        For Each EnableFunctionNode In xmlDoc.SelectNodes("//FunctionBitStatus")
            Dim FunctionBitStatus As New DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminInfo.EnableFunctionInfo.CFunctionBitStatus
            ' The path starts with //, so it is evaluated from the document root and not from
            ' EnableFunctionNode. idx picks the entry from the document-wide list. Example: with
            ' three FunctionBitStatus elements, the pass with idx 1 reads the second FunctionCode
            ' text.
            FunctionBitStatus.FunctionCode = EnableFunctionNode.SelectNodes("//FunctionBitStatus/FunctionCode/text()").Item(idx).Value
            ' If any element lacks a WaitReboot text, this list is shorter than the loop.
            ' Item(idx) then returns Nothing for the last passes, and reading .Value throws.
            FunctionBitStatus.WaitReboot = EnableFunctionNode.SelectNodes("//FunctionBitStatus/WaitReboot/text()").Item(idx).Value
            '結果代入
            EnableFunctionInfo.FunctionBitStatus = FunctionBitStatus.Copy()
            ' idx counts passes so each one reads the next list entry. The assignment above
            ' replaces the field on every pass, so only the last element's FunctionCode and
            ' WaitReboot remain when the loop ends.
            idx = idx + 1
        Next

        Return True

    End Function

    ''' <summary>
    ''' Fills the Ieee8021x part of a network setting from the reply. The object is changed in place
    ''' and never replaced. Each nested member it writes to, such as Supplicant, EapTtls and
    ''' ServerCertificate, must already exist. If one does not, the NullReferenceException ends in
    ''' the Catch and the method returns False.
    ''' </summary>
    Public Shared Function SetIeee8021xSettingEnable(ByVal xmlMessage As String, _
    ByVal MessageNamespace As String, _
    ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

        Dim xmlDoc As New Xml.XmlDocument

        xmlDoc.LoadXml(xmlMessage)
        Dim nsmgr As New Xml.XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        Dim node As Xml.XmlNode
        Try
            '必須だがなければエラーとする
            node = xmlDoc.SelectSingleNode("//Ieee8021x")
            ' With no Ieee8021x element anywhere, the method returns False and leaves the object
            ' untouched. The unguarded Enable read that follows takes the first Enable text in
            ' document order, and a missing one goes to the Catch.
            If node Is Nothing Then
                Return False
            End If

            '(1)Enable の取得
            DeviceNetworkSetting.Ieee8021x.Enable = xmlDoc.SelectSingleNode("//Enable/text()").Value

            '(2)UserID の取得
            If Not (xmlDoc.SelectSingleNode("//Supplicant/UserID/text()") Is Nothing) Then
                ' Optional fields are copied only when their text node exists. An absent element
                ' and an empty one such as <UserID/> both leave the previous value in place.
                DeviceNetworkSetting.Ieee8021x.Supplicant.UserID = CMessageUtility.isNullStr(xmlDoc.SelectSingleNode("//Supplicant/UserID/text()"))
            End If

            '(3)Password の取得
            If Not (xmlDoc.SelectSingleNode("//Supplicant/Password/text()") Is Nothing) Then
                DeviceNetworkSetting.Ieee8021x.Supplicant.Password = CMessageUtility.isNullStr(xmlDoc.SelectSingleNode("//Supplicant/Password/text()"))
            End If

            '(4)EapType の取得
            If Not (xmlDoc.SelectSingleNode("//Supplicant/EapType/text()") Is Nothing) Then
                DeviceNetworkSetting.Ieee8021x.Supplicant.EapType = CMessageUtility.isNullStr(xmlDoc.SelectSingleNode("//Supplicant/EapType/text()"))
            End If

            '(4.1)EapTtls の取得
            If Not (xmlDoc.SelectSingleNode("//EapTtls/UserID/text()") Is Nothing) Then
                ' The EapTtls paths are not anchored under Supplicant. UserID and Protocol
                ' therefore come from the first EapTtls element anywhere in the message.
                DeviceNetworkSetting.Ieee8021x.Supplicant.EapTtls.UserID = CMessageUtility.isNullStr(xmlDoc.SelectSingleNode("//EapTtls/UserID/text()"))
            End If
            If Not (xmlDoc.SelectSingleNode("//EapTtls/Protocol/text()") Is Nothing) Then
                DeviceNetworkSetting.Ieee8021x.Supplicant.EapTtls.Protocol = CMessageUtility.isNullStr(xmlDoc.SelectSingleNode("//EapTtls/Protocol/text()"))
            End If

            '(5)ServerID の取得
            If Not (xmlDoc.SelectSingleNode("//Supplicant/ServerID/text()") Is Nothing) Then
                DeviceNetworkSetting.Ieee8021x.Supplicant.ServerID = CMessageUtility.isNullStr(xmlDoc.SelectSingleNode("//Supplicant/ServerID/text()"))
            End If

            '(5.1)Enable( ClientCertificate ) の取得
            If Not (xmlDoc.SelectSingleNode("//ClientCertificate/Enable/text()") Is Nothing) Then
                ' This Enable element also matches the bare //Enable query used for the top-level
                ' Enable. That read takes whichever Enable comes first in the document.
                DeviceNetworkSetting.Ieee8021x.Supplicant.ClientCertificate.Enable = CMessageUtility.isNullStr(xmlDoc.SelectSingleNode("//ClientCertificate/Enable/text()"))
            End If

            '(6)EncryptionStrength の取得
            If Not (xmlDoc.SelectSingleNode("//Supplicant/EncryptionStrength/text()") Is Nothing) Then
                DeviceNetworkSetting.Ieee8021x.Supplicant.EncryptionStrength = CMessageUtility.isNullStr(xmlDoc.SelectSingleNode("//Supplicant/EncryptionStrength/text()"))
            End If

            '(7)ExpirationDate の取得
            If Not (xmlDoc.SelectSingleNode("//ServerCertificate/ExpirationDate/text()") Is Nothing) Then
                ' The expiration date is stored as text, after isNullStr. No date parsing happens
                ' here.
                DeviceNetworkSetting.Ieee8021x.Supplicant.ServerCertificate.ExpirationDate = CMessageUtility.isNullStr(xmlDoc.SelectSingleNode("//ServerCertificate/ExpirationDate/text()"))
            End If

            '(8)CN の取得
            If Not (xmlDoc.SelectSingleNode("//ServerCertificate/CN/text()") Is Nothing) Then
                DeviceNetworkSetting.Ieee8021x.Supplicant.ServerCertificate.CN = CMessageUtility.isNullStr(xmlDoc.SelectSingleNode("//ServerCertificate/CN/text()"))
            End If

            '(9)Chain の取得
            If Not (xmlDoc.SelectSingleNode("//ServerCertificate/Chain/text()") Is Nothing) Then
                DeviceNetworkSetting.Ieee8021x.Supplicant.ServerCertificate.Chain = CMessageUtility.isNullStr(xmlDoc.SelectSingleNode("//ServerCertificate/Chain/text()"))
            End If


            ' LanStop skips the presence check used for the fields above. When the message has no
            ' LanStop text, isNullStr receives Nothing.
            DeviceNetworkSetting.Ieee8021x.LanStop = CMessageUtility.isNullStr(xmlDoc.SelectSingleNode("//LanStop/text()"))

            Return True
        Catch ex As Exception
            node = Nothing
            ' A False return here can follow partial updates. Fields assigned before the failing
            ' step keep their new values in the caller's object.
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Fills CertificateVerification from the reply in the same way as the 802.1X reader. The only
    ''' difference is that the Enable read below is required.
    ''' </summary>
    Public Shared Function SetCertificateVerificationSettingEnable(ByVal xmlMessage As String, _
    ByVal MessageNamespace As String, _
    ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

        Dim xmlDoc As New Xml.XmlDocument

        xmlDoc.LoadXml(xmlMessage)
        Dim nsmgr As New Xml.XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        Dim node As Xml.XmlNode
        Try
            ' An absent CertificateVerificationSetting element returns False before any field is
            ' touched.
            node = xmlDoc.SelectSingleNode("//CertificateVerificationSetting")
            If node Is Nothing Then
                Return False
            End If

            ' Enable is read under CertificateVerificationSetting. It has no guard, so a missing
            ' text node ends in the Catch.
            DeviceNetworkSetting.CertificateVerification.Enable = xmlDoc.SelectSingleNode("//CertificateVerificationSetting/Enable/text()").Value


            ' TimeOut and ServiceAddress are anchored under CertificateVerificationSetting. Empty
            ' elements leave the current values unchanged.
            If Not (xmlDoc.SelectSingleNode("//CertificateVerificationSetting/TimeOut/text()") Is Nothing) Then
                DeviceNetworkSetting.CertificateVerification.TimeOut = CMessageUtility.isNullStr(xmlDoc.SelectSingleNode("//CertificateVerificationSetting/TimeOut/text()"))
            End If

            If Not (xmlDoc.SelectSingleNode("//CertificateVerificationSetting/ServiceAddress/text()") Is Nothing) Then
                DeviceNetworkSetting.CertificateVerification.ServiceAddress = CMessageUtility.isNullStr(xmlDoc.SelectSingleNode("//CertificateVerificationSetting/ServiceAddress/text()"))
            End If

            ' The Proxy paths are anchored only at Proxy. The first Proxy element anywhere in the
            ' message supplies all five proxy fields.
            If Not (xmlDoc.SelectSingleNode("//Proxy/ServerAddress/text()") Is Nothing) Then
                DeviceNetworkSetting.CertificateVerification.Proxy.ServerAddress = CMessageUtility.isNullStr(xmlDoc.SelectSingleNode("//Proxy/ServerAddress/text()"))
            End If

            If Not (xmlDoc.SelectSingleNode("//Proxy/PortNo/text()") Is Nothing) Then
                DeviceNetworkSetting.CertificateVerification.Proxy.PortNo = CMessageUtility.isNullStr(xmlDoc.SelectSingleNode("//Proxy/PortNo/text()"))
            End If

            If Not (xmlDoc.SelectSingleNode("//Proxy/UserName/text()") Is Nothing) Then
                DeviceNetworkSetting.CertificateVerification.Proxy.UserName = CMessageUtility.isNullStr(xmlDoc.SelectSingleNode("//Proxy/UserName/text()"))
            End If

            If Not (xmlDoc.SelectSingleNode("//Proxy/Password/text()") Is Nothing) Then
                DeviceNetworkSetting.CertificateVerification.Proxy.Password = CMessageUtility.isNullStr(xmlDoc.SelectSingleNode("//Proxy/Password/text()"))
            End If

            If Not (xmlDoc.SelectSingleNode("//Proxy/AddressNotUsed/text()") Is Nothing) Then
                DeviceNetworkSetting.CertificateVerification.Proxy.AddressNotUsed = CMessageUtility.isNullStr(xmlDoc.SelectSingleNode("//Proxy/AddressNotUsed/text()"))
            End If

            Return True
        Catch ex As Exception
            node = Nothing
            ' Any failure after the root check, including a missing Proxy sub-object, returns
            ' False. Fields written before that failure keep their new values.
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Serializes only the Ieee8021x part of the setting, using CXmlSerializeUtility with the
    ''' CIeee8021x type and the caller's namespace.
    ''' </summary>
    Public Overloads Shared Function GetDeviceNetworkSetting_Ieee8021x(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
        Try
            Dim retStr As String = CXmlSerializeUtility.GetSerializedXml(target.Ieee8021x, GetType(DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.CIeee8021x), MessageNamespace)
            Return retStr
        Catch ex As Exception
            ' Any exception, including a Nothing target, yields Nothing instead of a string.
            ' Callers must check for Nothing before sending the result.
            Return Nothing
        End Try


    End Function

    '2010/03/23 証明書有効チェック追加
    Public Overloads Shared Function GetDeviceNetworkSetting_CertificateVerification(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
        ' Serializes only CertificateVerification as CCertificateVerification. As with the 802.1X
        ' serializer, any failure, including a Nothing target, returns Nothing.
        Try
            Dim retStr As String = CXmlSerializeUtility.GetSerializedXml(target.CertificateVerification, GetType(DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.CCertificateVerification), MessageNamespace)
            Return retStr
        Catch ex As Exception
            Return Nothing
        End Try


    End Function

    ''' <summary>
    ''' Reads the three USB flags of a permanent Box setting. It returns False when no Box element
    ''' exists or when any step throws.
    ''' </summary>
    Public Shared Function SetBoxPermanentSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                            ByRef Box As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.CBox) As Boolean

        Dim xmlDoc As New Xml.XmlDocument

        xmlDoc.LoadXml(xmlMessage)
        Dim nsmgr As New Xml.XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        Dim node As Xml.XmlNode
        Try
            node = xmlDoc.SelectSingleNode("//Box")
            If node Is Nothing Then
                Return False
            End If
            ' Presence is tested on the element, not on its text. An empty <ScanToUsb/> therefore
            ' still reaches isNullStr, with a Nothing text node.
            node = xmlDoc.SelectSingleNode("//UsbList/ScanToUsb")
            If node IsNot Nothing Then
                ' nsmgr is passed, but the path has no prefix. It still matches only elements in
                ' no namespace.
                Box.UsbList.ScanToUsb = CMessageUtility.isNullStr(xmlDoc.SelectSingleNode("//UsbList/ScanToUsb/text()", nsmgr))
            End If

            node = xmlDoc.SelectSingleNode("//UsbList/UsbPrint")
            If node IsNot Nothing Then
                Box.UsbList.UsbPrint = CMessageUtility.isNullStr(xmlDoc.SelectSingleNode("//UsbList/UsbPrint/text()", nsmgr))
            End If

            node = xmlDoc.SelectSingleNode("//UsbList/UsbToBox")
            If node IsNot Nothing Then
                Box.UsbList.UsbToBox = CMessageUtility.isNullStr(xmlDoc.SelectSingleNode("//UsbList/UsbToBox/text()", nsmgr))
            End If

            ' Reaching this line means the Box element existed. Any of the three USB flags may
            ' have been left unchanged.
            Return True
        Catch ex As Exception
            node = Nothing
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Copies PrefixSuffix and MobilePrint when they have text. The method returns False only when
    ''' no SystemConnection element exists or when an assignment throws.
    ''' </summary>
    Public Shared Function SetSystemConnectionSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                            ByRef SystemConnection As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.DetailInfo.CSystemConnection) As Boolean

        Dim xmlDoc As New Xml.XmlDocument
        xmlDoc.LoadXml(xmlMessage)

        Dim nsmgr As New Xml.XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        Dim node As Xml.XmlNode
        Try
            node = xmlDoc.SelectSingleNode("//SystemConnection")
            If node Is Nothing Then
                Return False
            End If

            ' An empty or missing PrefixSuffix leaves SystemConnection.PrefixSuffix as it was.
            If Not (xmlDoc.SelectSingleNode("//SystemConnection/PrefixSuffix/text()") Is Nothing) Then
                SystemConnection.PrefixSuffix = CMessageUtility.isNullStr(xmlDoc.SelectSingleNode("//SystemConnection/PrefixSuffix/text()"))
            End If

            If Not (xmlDoc.SelectSingleNode("//SystemConnection/MobilePrint/text()") Is Nothing) Then
                SystemConnection.MobilePrint = CMessageUtility.isNullStr(xmlDoc.SelectSingleNode("//SystemConnection/MobilePrint/text()"))
            End If

            Return True
        Catch ex As Exception
            node = Nothing
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Fills a CBmlinksSetting from its reply. Each child of BmlinksSetting is copied only when it
    ''' has text, and the SetupInfo block is read only when present.
    ''' </summary>
    Public Shared Function SetBmlinksSetting(ByVal xmlMessage As String, _
                                        ByVal MessageNamespace As String, _
                                        ByRef Bmlinks As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.CBmlinksSetting) As Boolean
        Dim xmlDoc As New Xml.XmlDocument
        xmlDoc.LoadXml(xmlMessage)

        Dim nsmgr As New Xml.XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        Dim node As Xml.XmlNode
        Try
            ' The root check makes an unrelated reply return False before any field changes.
            node = xmlDoc.SelectSingleNode("//BmlinksSetting")
            If node Is Nothing Then
                Return False
            End If
            '<EnableBmlinks/>
            If Not (xmlDoc.SelectSingleNode("//BmlinksSetting/EnableBmlinks/text()") Is Nothing) Then
                Bmlinks.EnableBmlinks = CMessageUtility.isNullStr(xmlDoc.SelectSingleNode("//BmlinksSetting/EnableBmlinks/text()"))
            End If
            '<EnablePrintSsl/>
            If Not (xmlDoc.SelectSingleNode("//BmlinksSetting/EnablePrintSsl/text()") Is Nothing) Then
                Bmlinks.EnablePrintSsl = CMessageUtility.isNullStr(xmlDoc.SelectSingleNode("//BmlinksSetting/EnablePrintSsl/text()"))
            End If
            '<SoapPortNo/>
            If Not (xmlDoc.SelectSingleNode("//BmlinksSetting/SoapPortNo/text()") Is Nothing) Then
                Bmlinks.SoapPortNo = CMessageUtility.isNullStr(xmlDoc.SelectSingleNode("//BmlinksSetting/SoapPortNo/text()"))
            End If
            '<TiffPortNo/>
            If Not (xmlDoc.SelectSingleNode("//BmlinksSetting/TiffPortNo/text()") Is Nothing) Then
                Bmlinks.TiffPortNo = CMessageUtility.isNullStr(xmlDoc.SelectSingleNode("//BmlinksSetting/TiffPortNo/text()"))
            End If
            '<SoapSslPortNo/>
            If Not (xmlDoc.SelectSingleNode("//BmlinksSetting/SoapSslPortNo/text()") Is Nothing) Then
                Bmlinks.SoapSslPortNo = CMessageUtility.isNullStr(xmlDoc.SelectSingleNode("//BmlinksSetting/SoapSslPortNo/text()"))
            End If
            '<TiffSslPortNo/>
            If Not (xmlDoc.SelectSingleNode("//BmlinksSetting/TiffSslPortNo/text()") Is Nothing) Then
                Bmlinks.TiffSslPortNo = CMessageUtility.isNullStr(xmlDoc.SelectSingleNode("//BmlinksSetting/TiffSslPortNo/text()"))
            End If
            '<ClientRequestTimeOut/>
            If Not (xmlDoc.SelectSingleNode("//BmlinksSetting/ClientRequestTimeOut/text()") Is Nothing) Then
                Bmlinks.ClientRequestTimeOut = CMessageUtility.isNullStr(xmlDoc.SelectSingleNode("//BmlinksSetting/ClientRequestTimeOut/text()"))
            End If
            '<ClientResponseTimeOut/>
            If Not (xmlDoc.SelectSingleNode("//BmlinksSetting/ClientResponseTimeOut/text()") Is Nothing) Then
                Bmlinks.ClientResponseTimeOut = CMessageUtility.isNullStr(xmlDoc.SelectSingleNode("//BmlinksSetting/ClientResponseTimeOut/text()"))
            End If
            '<AdvertiseCacheMaxAge/>
            If Not (xmlDoc.SelectSingleNode("//BmlinksSetting/AdvertiseCacheMaxAge/text()") Is Nothing) Then
                Bmlinks.AdvertiseCacheMaxAge = CMessageUtility.isNullStr(xmlDoc.SelectSingleNode("//BmlinksSetting/AdvertiseCacheMaxAge/text()"))
            End If
            '<PrintServiceName/>
            If Not (xmlDoc.SelectSingleNode("//BmlinksSetting/PrintServiceName/text()") Is Nothing) Then
                Bmlinks.PrintServiceName = CMessageUtility.isNullStr(xmlDoc.SelectSingleNode("//BmlinksSetting/PrintServiceName/text()"))
            End If
            '<FriendlyName/>
            If Not (xmlDoc.SelectSingleNode("//BmlinksSetting/FriendlyName/text()") Is Nothing) Then
                Bmlinks.FriendlyName = CMessageUtility.isNullStr(xmlDoc.SelectSingleNode("//BmlinksSetting/FriendlyName/text()"))
            End If
            '<EnableNotification/>
            If Not (xmlDoc.SelectSingleNode("//BmlinksSetting/EnableNotification/text()") Is Nothing) Then
                Bmlinks.EnableNotification = CMessageUtility.isNullStr(xmlDoc.SelectSingleNode("//BmlinksSetting/EnableNotification/text()"))
            End If
            'SetupInfo
            node = xmlDoc.SelectSingleNode("//SetupInfo")
            ' SetupInfo is searched anywhere in the document, not just under BmlinksSetting.
            ' Without it, all six location fields keep their values.
            If node IsNot Nothing Then
                '<Country/>
                If Not (xmlDoc.SelectSingleNode("//SetupInfo/Country/text()") Is Nothing) Then
                    Bmlinks.SetupInfo.Country = CMessageUtility.isNullStr(xmlDoc.SelectSingleNode("//SetupInfo/Country/text()"))
                End If
                '<Organization/>
                If Not (xmlDoc.SelectSingleNode("//SetupInfo/Organization/text()") Is Nothing) Then
                    Bmlinks.SetupInfo.Organization = CMessageUtility.isNullStr(xmlDoc.SelectSingleNode("//SetupInfo/Organization/text()"))
                End If
                '<Branch/>
                If Not (xmlDoc.SelectSingleNode("//SetupInfo/Branch/text()") Is Nothing) Then
                    Bmlinks.SetupInfo.Branch = CMessageUtility.isNullStr(xmlDoc.SelectSingleNode("//SetupInfo/Branch/text()"))
                End If
                '<Building/>
                If Not (xmlDoc.SelectSingleNode("//SetupInfo/Building/text()") Is Nothing) Then
                    Bmlinks.SetupInfo.Building = CMessageUtility.isNullStr(xmlDoc.SelectSingleNode("//SetupInfo/Building/text()"))
                End If
                '<Floor/>
                If Not (xmlDoc.SelectSingleNode("//SetupInfo/Floor/text()") Is Nothing) Then
                    Bmlinks.SetupInfo.Floor = CMessageUtility.isNullStr(xmlDoc.SelectSingleNode("//SetupInfo/Floor/text()"))
                End If
                '<Block/>
                If Not (xmlDoc.SelectSingleNode("//SetupInfo/Block/text()") Is Nothing) Then
                    Bmlinks.SetupInfo.Block = CMessageUtility.isNullStr(xmlDoc.SelectSingleNode("//SetupInfo/Block/text()"))
                End If
            End If

            ' True means the root was found. It does not mean every field was present.
            Return True
        Catch ex As Exception
            node = Nothing
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads EnableSsdp and MulticastTtlValue from an SsdpSetting reply. It returns False when the
    ''' root is absent or when an assignment throws.
    ''' </summary>
    Public Shared Function SetSsdpSetting(ByVal xmlMessage As String, _
                                    ByVal MessageNamespace As String, _
                                    ByRef Ssdp As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.CSsdpSetting) As Boolean
        Dim xmlDoc As New Xml.XmlDocument
        xmlDoc.LoadXml(xmlMessage)

        Dim nsmgr As New Xml.XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        Dim node As Xml.XmlNode
        Try
            node = xmlDoc.SelectSingleNode("//SsdpSetting")
            If node Is Nothing Then
                Return False
            End If

            '<EnableSsdp/>
            If Not (xmlDoc.SelectSingleNode("//SsdpSetting/EnableSsdp/text()") Is Nothing) Then
                ' An empty <EnableSsdp/> has no text node, so Ssdp.EnableSsdp is left unchanged.
                Ssdp.EnableSsdp = CMessageUtility.isNullStr(xmlDoc.SelectSingleNode("//SsdpSetting/EnableSsdp/text()"))
            End If
            '<MulticastTtlValue/>
            If Not (xmlDoc.SelectSingleNode("//SsdpSetting/MulticastTtlValue/text()") Is Nothing) Then
                Ssdp.MulticastTtlValue = CMessageUtility.isNullStr(xmlDoc.SelectSingleNode("//SsdpSetting/MulticastTtlValue/text()"))
            End If

            Return True
        Catch ex As Exception
            node = Nothing
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Builds the Box fragment with string concatenation instead of the serializer. The output has
    ''' no namespace declaration. A Nothing Box or UsbList throws to the caller, because there is no
    ''' Try.
    ''' </summary>
    Public Shared Function GetPermanentSettingBoxMessage(ByVal Box As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.CBox, ByVal MessageNamespace As String) As String
        Dim xmlDoc As New System.Text.StringBuilder
        ' Output shape, with example values 1, 0, 1:
        ' <Box><UsbList><ScanToUsb>1</ScanToUsb><UsbPrint>0</UsbPrint><UsbToBox>1</UsbToBox></UsbList></Box>.
        xmlDoc.Append("<Box><UsbList>")
        ' Each value passes through ToSafeHtml before it is placed inside its element.
        xmlDoc.Append(String.Format("<ScanToUsb>{0}</ScanToUsb>", CMessageUtility.ToSafeHtml(Box.UsbList.ScanToUsb)))
        xmlDoc.Append(String.Format("<UsbPrint>{0}</UsbPrint>", CMessageUtility.ToSafeHtml(Box.UsbList.UsbPrint)))
        xmlDoc.Append(String.Format("<UsbToBox>{0}</UsbToBox>", CMessageUtility.ToSafeHtml(Box.UsbList.UsbToBox)))
        xmlDoc.Append("</UsbList></Box>")
        Return xmlDoc.ToString()
    End Function

#Region "差分通知作成(削除文字列)"
    Public Overloads Shared Function MakeAbbrPackageDataForDelete(ByVal OapMajor As String, ByVal OapMinor As String,
                                       ByVal productName As String, ByVal fileName As String,
                                       ByVal oAbbrCollection As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbrCollection, ByRef htIDTable As Hashtable) As Boolean
        Dim sw As System.IO.StreamWriter = Nothing
        Dim idx As Integer = 0

        Try
            Dim fileHeader As New FileHeader(OapMajor, OapMinor, productName)
            Dim dataHeader As New DataHeader(CCommon.DataTypeEnum.Abbr)

            ' A table passed in by the caller is replaced, not appended to. It is created before
            ' the file opens, so an open failure still leaves the caller an empty table.
            htIDTable = New Hashtable

            ' Passing False for append overwrites any existing file at fileName. StreamWriter uses
            ' UTF-8 by default.
            sw = New System.IO.StreamWriter(fileName, False)

            ' The line order is fixed: file header, data header, then the record column header.
            ' Only after these come the data records.
            Call sw.WriteLine(fileHeader.GetLine())
            Call sw.WriteLine(dataHeader.GetLine())
            Call sw.WriteLine(DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr.GetPackageHeader())

            '登録情報削除対象の出力
            For Each oAbbr As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr In oAbbrCollection
                ' Items with any other EditFlag are skipped. They neither write a record nor take
                ' a table slot.
                If (oAbbr.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted) Then
                    Call sw.WriteLine(normalizedForPackageData(oAbbr.GetPackageDataRecord()))
                    idx += 1
                    ' Keys count from 1 in record order. Example: for [A not deleted, B deleted
                    ' with AbbrNo 5, C deleted with AbbrNo 9], the table becomes {1→5, 2→9}.
                    htIDTable(idx) = oAbbr.AbbrNo
                End If
            Next

            ' The @End line closes the record list. A file stopped by an exception has no @End.
            Call sw.WriteLine("@End")
            Return True
        Catch ex As Exception
            Return False
        Finally
            ' The writer is closed here on every path, and errors from Close are ignored. As a
            ' result, the return value does not reflect a failed final flush.
            If (sw IsNot Nothing) Then
                Try
                    sw.Close()
                Catch ex As Exception
                End Try
                sw = Nothing
            End If
        End Try
    End Function
    ''' <summary>
    ''' Same file layout and numbering as the abbreviation writer, but for group abbreviations under
    ''' the GroupAbbr data type.
    ''' </summary>
    Public Overloads Shared Function MakeGroupAbbrPackageDataForDelete(ByVal OapMajor As String, ByVal OapMinor As String,
                                       ByVal inProductName As String, ByVal fileName As String,
                                       ByVal oGroupAbbrCollection As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CGroupAbbrCollection, ByRef htIDTable As Hashtable) As Boolean
        Dim sw As System.IO.StreamWriter = Nothing
        Dim idx As Integer = 0

        Try
            Dim fileHeader As New FileHeader(OapMajor, OapMinor, inProductName)
            Dim dataHeader As New DataHeader(CCommon.DataTypeEnum.GroupAbbr)

            htIDTable = New Hashtable

            sw = New System.IO.StreamWriter(fileName, False)

            Call sw.WriteLine(fileHeader.GetLine())
            Call sw.WriteLine(dataHeader.GetLine())
            Call sw.WriteLine(DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CGroupAbbr.GetPackageHeader())

            '登録情報削除対象の出力
            For Each oGroupAbbr As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CGroupAbbr In oGroupAbbrCollection
                If (oGroupAbbr.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted) Then
                    Call sw.WriteLine(normalizedForPackageData(oGroupAbbr.GetPackageDataRecord()))
                    idx += 1
                    ' Key n holds the GroupAbbrNo of the n-th Deleted group record written to the
                    ' file.
                    htIDTable(idx) = oGroupAbbr.GroupAbbrNo
                End If
            Next

            Call sw.WriteLine("@End")
            Return True
        Catch ex As Exception
            Return False
        Finally
            If (sw IsNot Nothing) Then
                Try
                    sw.Close()
                Catch ex As Exception
                End Try
                sw = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Same layout again, for program keys under the ProgramKey data type. Only keys flagged
    ''' Deleted are written.
    ''' </summary>
    Public Overloads Shared Function MakeProgramPackageDataForDelete(ByVal OapMajor As String, ByVal OapMinor As String,
                                       ByVal inProductName As String, ByVal fileName As String,
                                       ByVal oProgramKeyCollection As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CProgramKeyCollection, ByRef htIDTable As Hashtable) As Boolean
        Dim sw As System.IO.StreamWriter = Nothing
        Dim idx As Integer = 0

        Try
            Dim fileHeader As New FileHeader(OapMajor, OapMinor, inProductName)
            Dim dataHeader As New DataHeader(CCommon.DataTypeEnum.ProgramKey)

            htIDTable = New Hashtable

            sw = New System.IO.StreamWriter(fileName, False)

            Call sw.WriteLine(fileHeader.GetLine())
            Call sw.WriteLine(dataHeader.GetLine())
            Call sw.WriteLine(DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CProgramKey.GetPackageHeader())

            '登録情報削除対象の出力
            For Each oProgramKey As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CProgramKey In oProgramKeyCollection
                If (oProgramKey.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted) Then
                    Call sw.WriteLine(normalizedForPackageData(oProgramKey.GetPackageDataRecord()))
                    idx += 1
                    ' Key n holds the KeyNo of the n-th Deleted program key record, counting from
                    ' 1.
                    htIDTable(idx) = oProgramKey.KeyNo
                End If
            Next

            Call sw.WriteLine("@End")
            Return True
        Catch ex As Exception
            Return False
        Finally
            If (sw IsNot Nothing) Then
                Try
                    sw.Close()
                Catch ex As Exception
                End Try
                sw = Nothing
            End If
        End Try
    End Function

#End Region

End Class
End Namespace
