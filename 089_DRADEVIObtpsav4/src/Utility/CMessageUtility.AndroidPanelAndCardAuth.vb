' Fills device setting objects from XML message bodies and from card-reader configuration data.
' The fax and network readers load the message with external resolution turned off and first check
' for one marker element (Fax, or Pswc/Enable). They then copy only the values present into the
' caller's object, so absent elements leave earlier values untouched. The two card-auth helpers
' take no XML: one stores a raw configuration blob as Base64 with its byte count, the other maps
' keyed strings such as AREA or CODE01 onto the card attribute object. Each method writes only
' into the object passed in and keeps nothing between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV64s

Namespace Utility
Partial Public Class CMessageUtility





    ''' <summary>
    ''' Device Setting - Fax Setting
    ''' </summary>
    ''' <param name="xmlMessage">A XML field of a message.</param>
    ''' <param name="MessageNamespace">Message namespace.</param>
    ''' <param name="DeviceFaxSetting">Device Fax Setting</param>
    ''' <returns>true=success/false=falure</returns>
    ''' <remarks></remarks>
    Public Shared Function SetDeviceFaxSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceFaxSetting As DataObjectV64s.Device.AdminSetting.CDeviceFaxSetting) As Boolean

        Dim oXmlDocument As New Xml.XmlDocument
        ' With XmlResolver set to Nothing, LoadXml does not fetch external DTDs or entities named
        ' in the message.
        oXmlDocument.XmlResolver = Nothing
        ' LoadXml runs before the Try, so malformed XML raises to the caller instead of producing
        ' False.
        oXmlDocument.LoadXml(xmlMessage)
        Dim namespaceMng As New Xml.XmlNamespaceManager(oXmlDocument.NameTable)
        namespaceMng.AddNamespace("m", MessageNamespace)
        Dim oNode As Xml.XmlNode
        Try
            ' Fax only gates the method: without it, False is returned and nothing is written. The
            ' paths below start with //, so they match anywhere in the document, not only under
            ' Fax.
            oNode = oXmlDocument.SelectSingleNode("//Fax")
            If oNode Is Nothing Then Return False
            ' A setting is copied only when its element has a text node, so a missing or empty
            ' element such as <RejectCalls/> leaves the current value of DeviceFaxSetting as it
            ' was; the text node itself is what goes to isNullStr.
            If oXmlDocument.SelectSingleNode("//DisplaySetting/ClosedAreaRX/text()") IsNot Nothing Then
                DeviceFaxSetting.DisplaySetting.ClosedAreaRX = isNullStr(oXmlDocument.SelectSingleNode("//DisplaySetting/ClosedAreaRX/text()")) '//２００８年８月２５日(ＪＳＴ）Ｕ１＿０１３３
            End If
            If oXmlDocument.SelectSingleNode("//DisplaySetting/ForcedMemoryReceived/text()") IsNot Nothing Then
                DeviceFaxSetting.DisplaySetting.ForcedMemoryReceived = isNullStr(oXmlDocument.SelectSingleNode("//DisplaySetting/ForcedMemoryReceived/text()")) '//２００８年８月１２日(ＪＳＴ）Ｕ１＿０１３３
            End If
            If oXmlDocument.SelectSingleNode("//DisplaySetting/RejectCalls/text()") IsNot Nothing Then
                DeviceFaxSetting.DisplaySetting.RejectCalls = isNullStr(oXmlDocument.SelectSingleNode("//DisplaySetting/RejectCalls/text()")) '//２００８年８月１１日(ＪＳＴ）Ｕ１＿０１３２
            End If
            If oXmlDocument.SelectSingleNode("//DisplaySetting/Relay/text()") IsNot Nothing Then
                DeviceFaxSetting.DisplaySetting.Relay = isNullStr(oXmlDocument.SelectSingleNode("//DisplaySetting/Relay/text()")) '//２００８年８月１１日(ＪＳＴ）Ｕ１＿０１３２
            End If
            If oXmlDocument.SelectSingleNode("//DisplaySetting/ReTransmission/text()") IsNot Nothing Then
                DeviceFaxSetting.DisplaySetting.ReTransmission = isNullStr(oXmlDocument.SelectSingleNode("//DisplaySetting/ReTransmission/text()")) '//２００８年８月１２日(ＪＳＴ）Ｕ１＿０１３６
            End If
            If oXmlDocument.SelectSingleNode("//DisplaySetting/DialIn/text()") IsNot Nothing Then
                DeviceFaxSetting.DisplaySetting.DialIn = isNullStr(oXmlDocument.SelectSingleNode("//DisplaySetting/DialIn/text()")) '//２００８年９月２５日(ＪＳＴ）Ｕ１＿０１９５
            End If
            If oXmlDocument.SelectSingleNode("//DisplaySetting/RemoteRX/text()") IsNot Nothing Then
                DeviceFaxSetting.DisplaySetting.RemoteRX = isNullStr(oXmlDocument.SelectSingleNode("//DisplaySetting/RemoteRX/text()")) '//２００８年８月１２日(ＪＳＴ）Ｕ１＿０１３４
            End If
            If oXmlDocument.SelectSingleNode("//DisplaySetting/NumberDisplay/text()") IsNot Nothing Then
                DeviceFaxSetting.DisplaySetting.NumberDisplay = isNullStr(oXmlDocument.SelectSingleNode("//DisplaySetting/NumberDisplay/text()")) '//２０１１年３月７日(ＪＳＴ)　Ｕ２＿００３４
            End If
            ' The four lines are handled alike: LineN/NetworkSetting/SignalDetectionMode goes to
            ' the matching LineN object, so a Line3 value updates only Line3.
            If oXmlDocument.SelectSingleNode("//Line1/NetworkSetting/SignalDetectionMode/text()") IsNot Nothing Then
                DeviceFaxSetting.Line1.NetworkSetting.SignalDetectionMode = isNullStr(oXmlDocument.SelectSingleNode("//Line1/NetworkSetting/SignalDetectionMode/text()")) '//２００８年９月３０日(ＪＳＴ)　Ｕ１＿０１９８
            End If
            If oXmlDocument.SelectSingleNode("//Line2/NetworkSetting/SignalDetectionMode/text()") IsNot Nothing Then
                DeviceFaxSetting.Line2.NetworkSetting.SignalDetectionMode = isNullStr(oXmlDocument.SelectSingleNode("//Line2/NetworkSetting/SignalDetectionMode/text()")) '//２００８年９月３０日(ＪＳＴ)　Ｕ１＿０１９８
            End If
            If oXmlDocument.SelectSingleNode("//Line3/NetworkSetting/SignalDetectionMode/text()") IsNot Nothing Then
                DeviceFaxSetting.Line3.NetworkSetting.SignalDetectionMode = isNullStr(oXmlDocument.SelectSingleNode("//Line3/NetworkSetting/SignalDetectionMode/text()")) '//２００８年９月３０日(ＪＳＴ)　Ｕ１＿０１９８
            End If
            If oXmlDocument.SelectSingleNode("//Line4/NetworkSetting/SignalDetectionMode/text()") IsNot Nothing Then
                DeviceFaxSetting.Line4.NetworkSetting.SignalDetectionMode = isNullStr(oXmlDocument.SelectSingleNode("//Line4/NetworkSetting/SignalDetectionMode/text()")) '//２００８年９月３０日(ＪＳＴ)　Ｕ１＿０１９８
            End If
            ' True only means Fax was found; it does not mean any setting was present, since every
            ' copy above is optional.
            Return True
        Catch ex As Exception
            ' Any exception raised after parsing lands here, for example a Nothing sub-object on
            ' DeviceFaxSetting. Execution then reaches End Function, which returns False, the
            ' Boolean default. Values assigned before the failure stay in place.
            oNode = Nothing
        End Try
    End Function


    ''' <summary>
    ''' Set Config String to CCardAuthAttributeSetting Object
    ''' </summary>
    ''' <param name="bConfig">Config String</param>
    ''' <param name="target">CCardAuthAttributeSetting Object</param>
    ''' <remarks>Set Config String to CCardAuthAttributeSetting Object</remarks>
    Public Shared Sub SetConfigString(ByVal bConfig As Byte(), ByVal target As DataObjectV64s.Device.AdminSetting.Permanent.Parameter.CCardAuthAttributeSetting)
        ' A Nothing blob leaves target untouched. An empty array is still stored, giving
        ' BinarySize "0" and empty Base64 text.
        If bConfig Is Nothing Then Exit Sub

        ' Example: the bytes 01 02 03 become the Base64 text "AQID" and BinarySize "3". The size
        ' counts raw bytes, not encoded characters.
        Dim strConfig As String = System.Convert.ToBase64String(bConfig)

        target.FelicaPrivate.BinarySize = (bConfig.Length).ToString
        target.FelicaPrivate.LoadableDriverData = strConfig

    End Sub

    ''' <summary>
    ''' Set Value to CCardAuthAttributeSetting Object
    ''' </summary>
    ''' <param name="config">Config String</param>
    ''' <param name="target">CCardAuthAttributeSetting Object</param>
    ''' <remarks>Set Value to CCardAuthAttributeSetting Object</remarks>
    Public Shared Sub SetConfigToCardAuthAttributeSetting(ByVal config As Dictionary(Of String, String), ByVal target As DataObjectV64s.Device.AdminSetting.Permanent.Parameter.CCardAuthAttributeSetting)
        ' Each key is optional and its value is copied as given. Absent keys leave the target's
        ' current values, so repeated calls with partial dictionaries build up the result.
        If config.ContainsKey("IDLENGTH") Then target.HidIClass.IdLength = config.Item("IDLENGTH")
        If config.ContainsKey("AREA") Then target.Ssfc.AreaNo = config.Item("AREA")
        If config.ContainsKey("BUILDING") Then target.Ssfc.BuildingrNo = config.Item("BUILDING")
        If config.ContainsKey("COMPANY") Then target.Ssfc.CompanyCode = config.Item("COMPANY")
        If config.ContainsKey("FLOOR") Then target.Ssfc.FloorNo = config.Item("FLOOR")
        If config.ContainsKey("ROOM") Then target.Ssfc.RoomNo = config.Item("ROOM")
        If config.ContainsKey("SECURITYLEVEL") Then target.Ssfc.SecurityLevel = config.Item("SECURITYLEVEL")

        ' Discrimination codes are handled only when CODE01 is present; CODE02 to CODE10 are
        ' ignored without it.
        If config.ContainsKey("CODE01") Then
            ' The list is created and filled with ten empty entries only when it is Nothing or
            ' empty. A non-empty list is reused as it is, and its existing entries receive the
            ' codes.
            If target.Ssfc.DiscriminationCodeList Is Nothing OrElse target.Ssfc.DiscriminationCodeList.Count = 0 Then
                If target.Ssfc.DiscriminationCodeList Is Nothing Then
                    target.Ssfc.DiscriminationCodeList = New DataObjectV64s.Device.AdminSetting.Permanent.Parameter.CDiscriminationCodeList
                End If
                For i As Integer = 0 To 9
                    target.Ssfc.DiscriminationCodeList.Add(New DataObjectV64s.Device.AdminSetting.Permanent.Parameter.CDiscriminationCodeinf)
                Next
            End If

            ' CODEnn maps to index nn-1, so CODE05 writes Item(4).
            target.Ssfc.DiscriminationCodeList.Item(0).DiscriminationCode = config.Item("CODE01")
            If config.ContainsKey("CODE02") Then target.Ssfc.DiscriminationCodeList.Item(1).DiscriminationCode = config.Item("CODE02")
            If config.ContainsKey("CODE03") Then target.Ssfc.DiscriminationCodeList.Item(2).DiscriminationCode = config.Item("CODE03")
            If config.ContainsKey("CODE04") Then target.Ssfc.DiscriminationCodeList.Item(3).DiscriminationCode = config.Item("CODE04")
            If config.ContainsKey("CODE05") Then target.Ssfc.DiscriminationCodeList.Item(4).DiscriminationCode = config.Item("CODE05")
            If config.ContainsKey("CODE06") Then target.Ssfc.DiscriminationCodeList.Item(5).DiscriminationCode = config.Item("CODE06")
            If config.ContainsKey("CODE07") Then target.Ssfc.DiscriminationCodeList.Item(6).DiscriminationCode = config.Item("CODE07")
            If config.ContainsKey("CODE08") Then target.Ssfc.DiscriminationCodeList.Item(7).DiscriminationCode = config.Item("CODE08")
            If config.ContainsKey("CODE09") Then target.Ssfc.DiscriminationCodeList.Item(8).DiscriminationCode = config.Item("CODE09")
            If config.ContainsKey("CODE10") Then target.Ssfc.DiscriminationCodeList.Item(9).DiscriminationCode = config.Item("CODE10")
        End If

    End Sub


    ''' <summary>
    ''' SetDeviceNetworkSetting_AndroidPanel.
    ''' </summary>
    ''' <param name="xmlMessage">A XML field of a message.</param>
    ''' <param name="MessageNamespace">Message namespace.</param>
    ''' <param name="DeviceNetworkSetting">Device Network Setting</param>
    ''' <returns>true=success/false=falure</returns>
    ''' <remarks></remarks>
    Public Shared Function SetDeviceNetworkSetting_AndroidPanel( _
                                                ByVal xmlMessage As String, _
                                                ByVal MessageNamespace As String, _
                                                ByRef DeviceNetworkSetting As DataObjectV64s.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
        Dim xmlDocument As New Xml.XmlDocument

        xmlDocument.XmlResolver = Nothing
        ' There is no Try here: a parse error or a deserialization failure raises to the caller.
        xmlDocument.LoadXml(xmlMessage)

        ' Without Pswc/Enable, False is returned. It is assigned before AndroidPanel is read, so
        ' it stays updated even when False is returned later.
        Dim pswcEnableNode As System.Xml.XmlNode = xmlDocument.SelectSingleNode("//Pswc/Enable")
        If (pswcEnableNode Is Nothing) Then
            Return False
        End If
        ' InnerText joins all text under Enable, and the value is stored as read.
        DeviceNetworkSetting.PswcEnable = pswcEnableNode.InnerText

        Dim nsm As New Xml.XmlNamespaceManager(xmlDocument.NameTable)

        nsm.AddNamespace("m", MessageNamespace)

        ' AndroidPanel is optional: when it is absent, True is returned and
        ' DeviceNetworkSetting.AndroidPanel keeps its earlier value.
        Dim oNode As Xml.XmlNode = xmlDocument.SelectSingleNode("//AndroidPanel")

        If oNode IsNot Nothing Then

            Dim obj As Object
            ' The element's OuterXml, including the AndroidPanel tag itself, is deserialized as
            ' one document. Its root name must therefore match the root XmlSerializer expects for
            ' CAndroidPanel, or Deserialize raises to the caller.
            Dim xmlSerializer As New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV64s.Device.AdminSetting.Network.CAndroidPanel))
            Dim oXmlTxtReader As New System.IO.StringReader(oNode.OuterXml)


            obj = xmlSerializer.Deserialize(oXmlTxtReader)

            If obj IsNot Nothing Then
                ' The whole AndroidPanel object is replaced, not merged, so members missing from
                ' the XML keep the values a new CAndroidPanel starts with.
                DeviceNetworkSetting.AndroidPanel = DirectCast(obj, DataObjectV64s.Device.AdminSetting.Network.CAndroidPanel)
            Else
                Return False
            End If
        End If

        Return True

    End Function

    '△2015/07/03 【AutoCertificate対応】

End Class
End Namespace
