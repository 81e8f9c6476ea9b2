' Converts device admin settings between object graphs and XML message fragments, in both
' directions. The Get methods serialize a settings object through CXmlSerializeUtility. Some of
' them then insert an ArraySize count before repeated elements and return only an inner fragment.
' GetPermanentSettingOperationLevelMessage builds its XML by hand. The Set methods parse a
' response message with XmlDocument and copy text values into a ByRef settings object, returning
' False when the expected root element is missing or a read fails. Other helpers HTML-escape text,
' turn off header/footer stamps that the permanent settings disable, and rewrite en-US decimal
' strings into the current culture.
Imports System.Text
Imports System.Xml
Imports System.Text.RegularExpressions
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Address

Namespace Utility
Partial Public Class CMessageUtility

#Region "Private Method"

    ''' <summary>
    ''' Serializes only the WebDav part of the network setting as a CWebDavSetting. Any failure,
    ''' including a target of Nothing, gives Nothing instead of an exception.
    ''' </summary>
    Public Shared Function GetDeviceNetworkSetting_WebDav(ByVal target As DataObjectV69.Device.AdminSetting.CDeviceNetworkSetting _
                                               , ByVal MessageNamespace As String) As String

        Try

            Dim retStr As String = CXmlSerializeUtility.GetSerializedXml(target.WebDav, GetType(DataObjectV69.Device.AdminSetting.Network.CWebDavSetting), MessageNamespace)
            Return retStr

        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Serializes the whole licence setting, adds an ArraySize element holding the number of
    ''' ReferLicenceGroup elements, and returns only the inner XML of the ReferLicence element. A
    ''' failure in serializing or loading gives Nothing.
    ''' </summary>
    Public Shared Function GetDevicePermanentSetting_ReferLicence(ByVal target As DataObjectV69.Device.AdminSetting.Permanent.CReferLicenceSetting _
                                               , ByVal MessageNamespace As String) As String

        Dim list As XmlNodeList
        Dim xmlDoc As New XmlDocument()
        Dim parentNode As XmlNode
        Try

            Dim retStr As String = CXmlSerializeUtility.GetSerializedXml(target, GetType(DataObjectV69.Device.AdminSetting.Permanent.CReferLicenceSetting), MessageNamespace)
            xmlDoc.LoadXml(retStr)
            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            Try
                ' Unprefixed names in these XPath queries match only elements that have no
                ' namespace.
                list = xmlDoc.SelectNodes("//ReferLicenceGroup")
                ' With no matching group nothing is inserted, so the fragment then has no
                ' ArraySize element at all.
                If list.Count > 0 Then
                    parentNode = list(0).ParentNode
                    Dim arraySizeElement As XmlElement = xmlDoc.CreateElement("ArraySize")
                    arraySizeElement.InnerText = list.Count.ToString()
                    ' ArraySize becomes the first child of the first group's parent, so three
                    ' ReferLicenceGroup elements give <ArraySize>3</ArraySize> ahead of them. Only
                    ' list(0)'s parent gets the count, so all groups are expected to share that
                    ' parent.
                    parentNode.InsertBefore(arraySizeElement, parentNode.FirstChild)
                End If
                ' If no ReferLicence element exists, the NullReferenceException here is swallowed
                ' by the inner Catch. retStr then still holds the full serialized XML from before
                ' the edit, without ArraySize.
                retStr = xmlDoc.SelectSingleNode("//ReferLicence").InnerXml
            Catch ex As Exception
            End Try

            Return retStr

        Catch ex As Exception
            Return Nothing
        Finally
            ' These run after the return value is taken, so clearing the locals does not change
            ' what the caller receives.
            list = Nothing
            parentNode = Nothing
            xmlDoc = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Follows the same steps as GetDevicePermanentSetting_ReferLicence, but counts Tsi elements
    ''' and returns the inner XML of TsiConfiguration.
    ''' </summary>
    Public Shared Function GetTsi(ByVal target As DataObjectV69.Device.AdminSetting.Permanent.CTsi _
                                               , ByVal MessageNamespace As String) As String

        Dim list As XmlNodeList
        Dim xmlDoc As New XmlDocument()
        Dim parentNode As XmlNode
        Try

            Dim retStr As String = CXmlSerializeUtility.GetSerializedXml(target, GetType(DataObjectV69.Device.AdminSetting.Permanent.CTsi), MessageNamespace)
            xmlDoc.LoadXml(retStr)
            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            Try
                ' "//Tsi" matches the element name exactly, so the TsiConfiguration element itself
                ' is not counted.
                list = xmlDoc.SelectNodes("//Tsi")
                If list.Count > 0 Then
                    parentNode = list(0).ParentNode
                    Dim arraySizeElement As XmlElement = xmlDoc.CreateElement("ArraySize")
                    arraySizeElement.InnerText = list.Count.ToString()
                    parentNode.InsertBefore(arraySizeElement, parentNode.FirstChild)
                End If
                ' If TsiConfiguration is missing, the inner Catch keeps the unmodified serialized
                ' XML as the result.
                retStr = xmlDoc.SelectSingleNode("//TsiConfiguration").InnerXml
            Catch ex As Exception
            End Try

            Return retStr

        Catch ex As Exception
            Return Nothing
        Finally
            list = Nothing
            parentNode = Nothing
            xmlDoc = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Plain serialization of the power setting with no post-processing. Any failure gives Nothing.
    ''' </summary>
    Public Shared Function GetPowerSetting(ByVal target As DataObjectV69.Device.AdminSetting.Permanent.CPower _
                                               , ByVal MessageNamespace As String) As String
        Try
            Dim retStr As String = CXmlSerializeUtility.GetSerializedXml(target, GetType(DataObjectV69.Device.AdminSetting.Permanent.CPower), MessageNamespace)
            Return retStr
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Escapes text for HTML display and turns CRLF pairs into &lt;br&gt; tags; for example "a&lt;b
    ''' &amp; c" becomes "a&amp;lt;b &amp;amp; c". A str of Nothing makes Regex.Replace throw
    ''' ArgumentNullException, which is not caught here.
    ''' </summary>
    Public Shared Function ToSafeHtml(ByVal str As String) As String
        ' The ampersand must be replaced first. Otherwise the "&" in entities added later would be
        ' escaped again, and "<" would turn into "&amp;lt;".
        str = Regex.Replace(str, "&", "&amp;")
        str = Regex.Replace(str, """", "&quot;")
        str = Regex.Replace(str, "<", "&lt;")
        str = Regex.Replace(str, ">", "&gt;")
        ' Only the two-character CRLF pair is matched, so a lone CR or LF stays as it is. The <br>
        ' is added after the escaping steps, so its angle brackets survive.
        str = Regex.Replace(str, vbCrLf, "<br>")
        Return str
    End Function

    ''' <summary>
    ''' Turns off the header/footer stamp of each program key whose stamp refers to an ID that the
    ''' permanent settings mark "Off", editing the key objects in place. A Terget of Nothing counts
    ''' as success. Any exception returns False, and keys processed before it stay changed.
    ''' </summary>
    Public Shared Function CheckHeaderHooterEnable(ByVal source As DataObjectV69.Device.AdminSetting.Permanent.CHeaderFooterInf, ByRef Terget As DataObjectV69.Device.Address.CProgramKeyCollection) As Boolean
        Try
            If (Terget Is Nothing) Then
                Return True
            End If

            For Each keyTerget As DataObjectV69.Device.Address.CProgramKey In Terget
                ' Keys whose stamp is already disabled are skipped, so their HeaderFooterID stays
                ' untouched.
                If keyTerget.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.IsEnable Then
                    For Each keySource As DataObjectV69.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStamp In source.HeaderFooterStampList
                        If keyTerget.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.HeaderFooterID.Equals(keySource.HeaderFooterID) Then
                            ' The comparison is exact and case-sensitive, so a value of "off" or
                            ' "OFF" leaves the key enabled.
                            If keySource.Enable.Equals("Off") Then
                                keyTerget.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.IsEnable = False
                                keyTerget.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.HeaderFooterID = ""
                                ' Only the inner loop ends here; the outer loop goes on to the
                                ' next program key.
                                Exit For
                            End If
                        End If
                    Next
                End If
            Next
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Rewrites the decimal strings of one program key's scan and print settings from en-US
    ''' notation into the current culture's notation. Under a culture with a decimal comma, "1.5" is
    ''' parsed as 1.5 and written back as "1,5"; under en-US it stays "1.5". Empty or Nothing fields
    ''' are skipped. An unparsable value or a missing sub-object returns False, and fields converted
    ''' before it stay changed.
    ''' </summary>
    Private Shared Function ChgDecimalpoint(ByRef source As DataObjectV69.Device.Address.CProgramKey) As Boolean
        Try
            Dim scanConfig As DataObjectV69.Device.Address.Parameter.CScanConfiguration = source.ScanConfiguration
            Dim original As DataObjectV69.Device.Address.Parameter.COriginalSize = scanConfig.OriginalSize
            ' The writes go to objects reached through source, so the caller's program key itself
            ' is changed.
            If (Not (String.IsNullOrEmpty(original.Dimension.X))) Then
                ' Parsing always uses en-US, where a comma is a group separator, so an already
                ' converted "1,5" would be read as 15. The method must therefore run only once per
                ' key.
                Dim buf_4 As Double = Convert.ToDouble(original.Dimension.X, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                original.Dimension.X = Convert.ToString(buf_4, System.Globalization.CultureInfo.CurrentCulture)
            End If
            If (Not (String.IsNullOrEmpty(original.Dimension.Y))) Then
                Dim buf_5 As Double = Convert.ToDouble(original.Dimension.Y, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                original.Dimension.Y = Convert.ToString(buf_5, System.Globalization.CultureInfo.CurrentCulture)
            End If
            original = Nothing

            Dim xyzoom As DataObjectV69.Device.Address.Parameter.CXYZoom = scanConfig.Zoom.XYZoom
            If (Not (String.IsNullOrEmpty(xyzoom.X))) Then
                Dim buf_7 As Double = Convert.ToDouble(xyzoom.X, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                xyzoom.X = Convert.ToString(buf_7, System.Globalization.CultureInfo.CurrentCulture)
            End If
            If (Not (String.IsNullOrEmpty(xyzoom.Y))) Then
                Dim buf_8 As Double = Convert.ToDouble(xyzoom.Y, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                xyzoom.Y = Convert.ToString(buf_8, System.Globalization.CultureInfo.CurrentCulture)
            End If
            xyzoom = Nothing

            ' The brackets are needed because Erase is a Visual Basic keyword.
            Dim [erase] As DataObjectV69.Device.Address.Parameter.COriginalErase = scanConfig.OriginalErase
            If (Not (String.IsNullOrEmpty([erase].Center))) Then
                Dim buf_10 As Double = Convert.ToDouble([erase].Center, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                [erase].Center = Convert.ToString(buf_10, System.Globalization.CultureInfo.CurrentCulture)
            End If
            If (Not (String.IsNullOrEmpty([erase].Top))) Then
                Dim buf_11 As Double = Convert.ToDouble([erase].Top, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                [erase].Top = Convert.ToString(buf_11, System.Globalization.CultureInfo.CurrentCulture)
            End If
            If (Not (String.IsNullOrEmpty([erase].Bottom))) Then
                Dim buf_12 As Double = Convert.ToDouble([erase].Bottom, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                [erase].Bottom = Convert.ToString(buf_12, System.Globalization.CultureInfo.CurrentCulture)
            End If
            If (Not (String.IsNullOrEmpty([erase].Left))) Then
                Dim buf_13 As Double = Convert.ToDouble([erase].Left, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                [erase].Left = Convert.ToString(buf_13, System.Globalization.CultureInfo.CurrentCulture)
            End If
            If (Not (String.IsNullOrEmpty([erase].Right))) Then
                Dim buf_14 As Double = Convert.ToDouble([erase].Right, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                [erase].Right = Convert.ToString(buf_14, System.Globalization.CultureInfo.CurrentCulture)
            End If
            [erase] = Nothing

            Dim bind As DataObjectV69.Device.Address.Parameter.CBind = scanConfig.Bind
            If (Not (String.IsNullOrEmpty(bind.Value))) Then
                Dim buf_15 As Double = Convert.ToDouble(bind.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                bind.Value = Convert.ToString(buf_15, System.Globalization.CultureInfo.CurrentCulture)
            End If
            bind = Nothing
            scanConfig = Nothing


            ' If TextPrintInfo or one of its stamps is missing, the method throws here and returns
            ' False after the scan values were already converted.
            Dim addressTextPrintInfo As DataObjectV69.Device.Address.Parameter.CTextPrintInfo = source.PrintConfiguration.TextPrintInfo
            Dim dateStamp As DataObjectV69.Device.Address.Parameter.CPositionAdjust = addressTextPrintInfo.DateStamp.PositionAdjust
            If (Not (String.IsNullOrEmpty(dateStamp.Horizontal.Value))) Then
                Dim buf_17 As Double = Convert.ToDouble(dateStamp.Horizontal.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                dateStamp.Horizontal.Value = Convert.ToString(buf_17, System.Globalization.CultureInfo.CurrentCulture)
            End If
            If (Not (String.IsNullOrEmpty(dateStamp.Vertical.Value))) Then
                Dim buf_18 As Double = Convert.ToDouble(dateStamp.Vertical.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                dateStamp.Vertical.Value = Convert.ToString(buf_18, System.Globalization.CultureInfo.CurrentCulture)
            End If
            dateStamp = Nothing

            Dim pageStamp As DataObjectV69.Device.Address.Parameter.CPositionAdjust = addressTextPrintInfo.PageStamp.PositionAdjust
            If (Not (String.IsNullOrEmpty(pageStamp.Horizontal.Value))) Then
                Dim buf_20 As Double = Convert.ToDouble(pageStamp.Horizontal.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                pageStamp.Horizontal.Value = Convert.ToString(buf_20, System.Globalization.CultureInfo.CurrentCulture)
            End If
            If (Not (String.IsNullOrEmpty(pageStamp.Vertical.Value))) Then
                Dim buf_21 As Double = Convert.ToDouble(pageStamp.Vertical.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                pageStamp.Vertical.Value = Convert.ToString(buf_21, System.Globalization.CultureInfo.CurrentCulture)
            End If
            pageStamp = Nothing

            Dim stamp As DataObjectV69.Device.Address.Parameter.CPositionAdjust = addressTextPrintInfo.Stamp.PositionAdjust
            If (Not (String.IsNullOrEmpty(stamp.Horizontal.Value))) Then
                Dim buf_23 As Double = Convert.ToDouble(stamp.Horizontal.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                stamp.Horizontal.Value = Convert.ToString(buf_23, System.Globalization.CultureInfo.CurrentCulture)
            End If
            If (Not (String.IsNullOrEmpty(stamp.Vertical.Value))) Then
                Dim buf_24 As Double = Convert.ToDouble(stamp.Vertical.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                stamp.Vertical.Value = Convert.ToString(buf_24, System.Globalization.CultureInfo.CurrentCulture)
            End If

            stamp = Nothing
            addressTextPrintInfo = Nothing


        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Builds the OperationLevel XML by string concatenation rather than serialization. Values are
    ''' inserted as their plain text with no XML escaping, so they must not contain markup
    ''' characters.
    ''' </summary>
    Public Shared Function GetPermanentSettingOperationLevelMessage(ByVal OperationLevelPermanentSetting As DataObjectV69.Device.AdminSetting.Permanent.COperationLevel _
                                                       , ByVal MessageNamespace As String _
                                                       , ByVal IsSecurityHigh As Boolean) As String
        Dim returnXml As New StringBuilder
        returnXml.Append("<OperationLevel>")
        returnXml.Append("<ProtectCopyProgramList>")
        ' The count always comes first: two entries give <ArraySize>2</ArraySize> followed by two
        ' ProtectCopyProgram elements, and an empty list gives <ArraySize>0</ArraySize> alone.
        returnXml.Append(String.Format("<ArraySize>{0}</ArraySize>", OperationLevelPermanentSetting.ProtectCopyProgramList.Count.ToString))
        If (OperationLevelPermanentSetting.ProtectCopyProgramList.Count > 0) Then
            For i As Integer = 0 To OperationLevelPermanentSetting.ProtectCopyProgramList.Count - 1
                With OperationLevelPermanentSetting.ProtectCopyProgramList
                    returnXml.Append("<ProtectCopyProgram>")
                    returnXml.Append(String.Format("<KeyNo>{0}</KeyNo>", .Item(i).KeyNo))
                    returnXml.Append(String.Format("<Lock>{0}</Lock>", .Item(i).Lock))
                    returnXml.Append("</ProtectCopyProgram>")
                End With
            Next
        End If
        returnXml.Append("</ProtectCopyProgramList>")

        ' These lock values are lower-cased, so "True" becomes "true". A value of Nothing throws
        ' NullReferenceException, and nothing in this method catches it.
        returnXml.Append(String.Format("<MagnificationLock>{0}</MagnificationLock>", OperationLevelPermanentSetting.MagnificationLock.ToLower))
        returnXml.Append(String.Format("<OverlayLock>{0}</OverlayLock>", OperationLevelPermanentSetting.OverlayLock.ToLower))
        ' AddressLock is left out entirely when IsSecurityHigh is True; every other element is
        ' always written.
        If (IsSecurityHigh = False) Then
            returnXml.Append(String.Format("<AddressLock>{0}</AddressLock>", OperationLevelPermanentSetting.AddressLock.ToLower))
        End If
        returnXml.Append(String.Format("<DeleteJobLock>{0}</DeleteJobLock>", OperationLevelPermanentSetting.DeleteJobLock.ToLower))
        returnXml.Append(String.Format("<PriorityJobChangeLock>{0}</PriorityJobChangeLock>", OperationLevelPermanentSetting.PriorityJobChangeLock.ToLower))
        ' The last three elements keep their own casing, unlike the locks above.
        returnXml.Append(String.Format("<FromAddressLock2>{0}</FromAddressLock2>", OperationLevelPermanentSetting.FromAddressLock2))
        returnXml.Append(String.Format("<AuthDataRegisterLock>{0}</AuthDataRegisterLock>", OperationLevelPermanentSetting.AuthDataRegisterLock))
        returnXml.Append(String.Format("<ProgramFunctionByUser>{0}</ProgramFunctionByUser>", OperationLevelPermanentSetting.ProgramFunctionByUser))
        returnXml.Append("</OperationLevel>")
        Return returnXml.ToString()
    End Function


    ''' <summary>
    ''' Reads the enable-function response into EnableFunctionInfo and returns False, with nothing
    ''' changed, when no AppResGetEnableFunctionInfo2 element exists in MessageNamespace. There is
    ''' no Try, so malformed XML or a missing field raises to the caller.
    ''' </summary>
    Public Shared Function SetEnableFunctionInfo2(ByVal xmlMessage As String _
                                              , ByVal MessageNamespace As String _
                                              , ByRef EnableFunctionInfo As DataObjectV69.Device.AdminInfo.CEnableFunctionInfo2) As Boolean

        '00 Define XmlDocument
        Dim xmlDoc As New XmlDocument()
        xmlDoc.LoadXml(xmlMessage)
        Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        ' Only this lookup uses the m prefix; the field reads below use unprefixed names, which
        ' match only elements with no namespace.
        Dim node As XmlNode = xmlDoc.SelectSingleNode("//m:AppResGetEnableFunctionInfo2", nsmgr)
        If (node Is Nothing) Then
            Return False
        End If

        '03Data Setting
        EnableFunctionInfo.DeviceSerialNumber = xmlDoc.SelectSingleNode("//DeviceSerialNumber/text()").Value
        EnableFunctionInfo.FunctionBitStatus = New DataObjectV69.Device.AdminInfo.EnableFunctionInfo.CFunctionBitStatus
        Dim tmpNode As XmlNode
        Dim tmpFunctionBitStatus As DataObjectV69.Device.AdminInfo.EnableFunctionInfo.CFunctionBitStatus
        Dim intCnt As Integer = 0
        For Each tmpNode In xmlDoc.SelectNodes("//FunctionBitStatus")
            tmpFunctionBitStatus = New DataObjectV69.Device.AdminInfo.EnableFunctionInfo.CFunctionBitStatus
            ' The XPath starts with //, so it searches the whole document rather than tmpNode.
            ' intCnt then picks the entry at the same position, pairing the n-th FunctionBitStatus
            ' with the n-th FunctionCode. A FunctionBitStatus without FunctionCode shifts that
            ' pairing, or Item returns Nothing and the read throws.
            tmpFunctionBitStatus.FunctionCode = tmpNode.SelectNodes("//FunctionBitStatus/FunctionCode/text()").Item(intCnt).Value
            tmpFunctionBitStatus.WaitReboot = tmpNode.SelectNodes("//FunctionBitStatus/WaitReboot/text()").Item(intCnt).Value
            ' Each pass replaces FunctionBitStatus with a copy, so after the loop it holds the
            ' values of the last FunctionBitStatus element. With no such element, it keeps the
            ' empty object created above.
            EnableFunctionInfo.FunctionBitStatus = tmpFunctionBitStatus.Copy
            intCnt = intCnt + 1
        Next
        Return True
    End Function

    ''' <summary>
    ''' Copies an IEEE 802.1X block from the message into DeviceNetworkSetting.Ieee8021x and returns
    ''' False, with nothing changed, if no Ieee8021x element exists. Optional fields are assigned
    ''' only when their text exists, so absent fields keep their earlier values. LoadXml sits
    ''' outside the Try, so malformed XML throws to the caller.
    ''' </summary>
    Public Shared Function SetIeee8021xSettingEnable(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As DataObjectV69.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
        Dim xmlDoc As New XmlDocument()
        xmlDoc.LoadXml(xmlMessage)
        Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        Try

            Dim node As XmlNode = xmlDoc.SelectSingleNode("//Ieee8021x")
            If (node Is Nothing) Then
                Return False
            End If

            ' "//Enable" takes the first Enable element anywhere in document order, which is
            ' ClientCertificate/Enable if that element comes first. A missing Enable throws and
            ' returns False before anything is assigned.
            DeviceNetworkSetting.Ieee8021x.Enable = xmlDoc.SelectSingleNode("//Enable/text()").Value

            If (Not xmlDoc.SelectSingleNode("//Supplicant/UserID/text()") Is Nothing) Then
                DeviceNetworkSetting.Ieee8021x.Supplicant.UserID = isNullStr((xmlDoc.SelectSingleNode("//Supplicant/UserID/text()")))
            End If

            If (Not xmlDoc.SelectSingleNode("//Supplicant/Password/text()") Is Nothing) Then
                DeviceNetworkSetting.Ieee8021x.Supplicant.Password = isNullStr((xmlDoc.SelectSingleNode("//Supplicant/Password/text()")))
            End If

            If (Not xmlDoc.SelectSingleNode("//Supplicant/EapType/text()") Is Nothing) Then
                DeviceNetworkSetting.Ieee8021x.Supplicant.EapType = isNullStr((xmlDoc.SelectSingleNode("//Supplicant/EapType/text()")))
            End If

            ' These paths are anchored only at EapTtls or ClientCertificate, not at Supplicant, so
            ' they match those elements wherever they appear.
            If (Not xmlDoc.SelectSingleNode("//EapTtls/UserID/text()") Is Nothing) Then
                DeviceNetworkSetting.Ieee8021x.Supplicant.EapTtls.UserID = isNullStr((xmlDoc.SelectSingleNode("//EapTtls/UserID/text()")))
            End If

            If (Not xmlDoc.SelectSingleNode("//EapTtls/Protocol/text()") Is Nothing) Then
                DeviceNetworkSetting.Ieee8021x.Supplicant.EapTtls.Protocol = isNullStr((xmlDoc.SelectSingleNode("//EapTtls/Protocol/text()")))
            End If

            If (Not xmlDoc.SelectSingleNode("//Supplicant/ServerID/text()") Is Nothing) Then
                DeviceNetworkSetting.Ieee8021x.Supplicant.ServerID = isNullStr((xmlDoc.SelectSingleNode("//Supplicant/ServerID/text()")))
            End If

            If (Not xmlDoc.SelectSingleNode("//ClientCertificate/Enable/text()") Is Nothing) Then
                DeviceNetworkSetting.Ieee8021x.Supplicant.ClientCertificate.Enable = isNullStr((xmlDoc.SelectSingleNode("//ClientCertificate/Enable/text()")))
            End If

            If (Not xmlDoc.SelectSingleNode("//Supplicant/EncryptionStrength/text()") Is Nothing) Then
                DeviceNetworkSetting.Ieee8021x.Supplicant.EncryptionStrength = isNullStr((xmlDoc.SelectSingleNode("//Supplicant/EncryptionStrength/text()")))
            End If

            If (Not xmlDoc.SelectSingleNode("//ServerCertificate/ExpirationDate/text()") Is Nothing) Then
                DeviceNetworkSetting.Ieee8021x.Supplicant.ServerCertificate.ExpirationDate = isNullStr((xmlDoc.SelectSingleNode("//ServerCertificate/ExpirationDate/text()")))
            End If

            If (Not xmlDoc.SelectSingleNode("//ServerCertificate/CN/text()") Is Nothing) Then
                DeviceNetworkSetting.Ieee8021x.Supplicant.ServerCertificate.CN = isNullStr((xmlDoc.SelectSingleNode("//ServerCertificate/CN/text()")))
            End If

            If (Not xmlDoc.SelectSingleNode("//ServerCertificate/Chain/text()") Is Nothing) Then
                DeviceNetworkSetting.Ieee8021x.Supplicant.ServerCertificate.Chain = isNullStr((xmlDoc.SelectSingleNode("//ServerCertificate/Chain/text()")))
            End If

            ' LanStop has no presence check, so a missing node goes straight into isNullStr, and
            ' whatever it returns for Nothing is stored.
            DeviceNetworkSetting.Ieee8021x.LanStop = isNullStr((xmlDoc.SelectSingleNode("//LanStop/text()")))

            Return True
        Catch ex As Exception
            ' An exception after the first assignments returns False but leaves the fields already
            ' set.
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Copies the certificate verification block into DeviceNetworkSetting.CertificateVerification
    ''' under the same rules as SetIeee8021xSettingEnable. The root element is required, absent
    ''' optional fields keep their values, and malformed XML throws from LoadXml.
    ''' </summary>
    Public Shared Function SetCertificateVerificationSettingEnable(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As DataObjectV69.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
        Dim xmlDoc As New XmlDocument()
        xmlDoc.LoadXml(xmlMessage)
        Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        Try

            Dim node As XmlNode = xmlDoc.SelectSingleNode("//CertificateVerificationSetting")
            If (node Is Nothing) Then
                Return False
            End If

            ' This takes the Enable of CertificateVerificationSetting. If there is none, this
            ' returns False with nothing assigned.
            DeviceNetworkSetting.CertificateVerification.Enable = xmlDoc.SelectSingleNode("//CertificateVerificationSetting/Enable/text()").Value

            If (Not xmlDoc.SelectSingleNode("//CertificateVerificationSetting/TimeOut/text()") Is Nothing) Then
                DeviceNetworkSetting.CertificateVerification.TimeOut = isNullStr((xmlDoc.SelectSingleNode("//CertificateVerificationSetting/TimeOut/text()")))
            End If

            If (Not xmlDoc.SelectSingleNode("//CertificateVerificationSetting/ServiceAddress/text()") Is Nothing) Then
                DeviceNetworkSetting.CertificateVerification.ServiceAddress = isNullStr((xmlDoc.SelectSingleNode("//CertificateVerificationSetting/ServiceAddress/text()")))
            End If

            ' The Proxy paths are not anchored under CertificateVerificationSetting, so any Proxy
            ' element in the message feeds these fields.
            If (Not xmlDoc.SelectSingleNode("//Proxy/ServerAddress/text()") Is Nothing) Then
                DeviceNetworkSetting.CertificateVerification.Proxy.ServerAddress = isNullStr((xmlDoc.SelectSingleNode("//Proxy/ServerAddress/text()")))
            End If

            If (Not xmlDoc.SelectSingleNode("//Proxy/PortNo/text()") Is Nothing) Then
                DeviceNetworkSetting.CertificateVerification.Proxy.PortNo = isNullStr((xmlDoc.SelectSingleNode("//Proxy/PortNo/text()")))
            End If

            If (Not xmlDoc.SelectSingleNode("//Proxy/UserName/text()") Is Nothing) Then
                DeviceNetworkSetting.CertificateVerification.Proxy.UserName = isNullStr((xmlDoc.SelectSingleNode("//Proxy/UserName/text()")))
            End If

            If (Not xmlDoc.SelectSingleNode("//Proxy/Password/text()") Is Nothing) Then
                DeviceNetworkSetting.CertificateVerification.Proxy.Password = isNullStr((xmlDoc.SelectSingleNode("//Proxy/Password/text()")))
            End If

            If (Not xmlDoc.SelectSingleNode("//Proxy/AddressNotUsed/text()") Is Nothing) Then
                DeviceNetworkSetting.CertificateVerification.Proxy.AddressNotUsed = isNullStr((xmlDoc.SelectSingleNode("//Proxy/AddressNotUsed/text()")))
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Serializes only the Ieee8021x part of the network setting. Any failure, including a target
    ''' of Nothing, gives Nothing.
    ''' </summary>
    Public Shared Function GetDeviceNetworkSetting_Ieee8021x(ByVal target As DataObjectV69.Device.AdminSetting.CDeviceNetworkSetting _
                                              , ByVal MessageNamespace As String) As String

        Try

            Dim retStr As String = CXmlSerializeUtility.GetSerializedXml(target.Ieee8021x, GetType(DataObjectV69.Device.AdminSetting.Network.CIeee8021x), MessageNamespace)
            Return retStr

        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Serializes only the CertificateVerification part of the network setting. Any failure gives
    ''' Nothing.
    ''' </summary>
    Public Shared Function GetDeviceNetworkSetting_CertificateVerification(ByVal target As DataObjectV69.Device.AdminSetting.CDeviceNetworkSetting _
                                              , ByVal MessageNamespace As String) As String

        Try

            Dim retStr As String = CXmlSerializeUtility.GetSerializedXml(target.CertificateVerification, GetType(DataObjectV69.Device.AdminSetting.Network.CCertificateVerification), MessageNamespace)
            Return retStr

        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Reads the USB flags of a Box message into Box.UsbList and returns False when no Box element
    ''' exists. Each flag is copied only when its element exists, so absent flags keep their prior
    ''' values. Malformed XML throws from LoadXml, which is outside the Try.
    ''' </summary>
    Public Shared Function SetBoxPermanentSetting(ByVal xmlMessage As String _
                                             , ByVal MessageNamespace As String _
                                             , ByRef Box As DataObjectV69.Device.AdminSetting.Permanent.CBox) As Boolean

        'Define XmlDocument
        Dim xmlDoc As New XmlDocument()
        xmlDoc.LoadXml(xmlMessage)
        Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        Try

            Dim node As XmlNode = xmlDoc.SelectSingleNode("//Box")
            If (node Is Nothing) Then
                Return False
            End If

            node = xmlDoc.SelectSingleNode("//UsbList/ScanToUsb")
            If (Not node Is Nothing) Then
                ' The element check is separate from the text read, so an empty element such as
                ' <ScanToUsb/> passes Nothing to isNullStr.
                Box.UsbList.ScanToUsb = isNullStr((xmlDoc.SelectSingleNode("//UsbList/ScanToUsb/text()", nsmgr)))
            End If

            node = xmlDoc.SelectSingleNode("//UsbList/UsbPrint")
            If (Not node Is Nothing) Then
                Box.UsbList.UsbPrint = isNullStr((xmlDoc.SelectSingleNode("//UsbList/UsbPrint/text()", nsmgr)))
            End If

            node = xmlDoc.SelectSingleNode("//UsbList/UsbToBox")
            If (Not node Is Nothing) Then
                Box.UsbList.UsbToBox = isNullStr((xmlDoc.SelectSingleNode("//UsbList/UsbToBox/text()", nsmgr)))
            End If

            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

#End Region

End Class
End Namespace
