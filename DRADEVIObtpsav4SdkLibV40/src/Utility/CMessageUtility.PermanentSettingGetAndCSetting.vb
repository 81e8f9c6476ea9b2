' Turns device administration settings into XML fragments for outgoing messages and adjusts
' program key data in memory; CSetting reads callback port numbers from application settings. Each
' Get method serializes its object through CXmlSerializeUtility with the given message namespace.
' The list-bearing ones then load that text into an XmlDocument, put an ArraySize element holding
' the item count ahead of the repeated items, and return only the inner XML of the wrapper
' element. The Get methods return Nothing when serialization or loading fails.
' CheckHeaderHooterEnable and ChgDecimalpoint change the CProgramKey objects they are given in
' place, and CSetting writes a default port back whenever the stored one is missing or not an
' integer.
Imports DRADEVIO.bt.psa.v4.Udt
Imports DRADEVIO.bt.psa.v4.DataObject
Imports DRADEVIO.bt.psa.v4.Definition
Imports DRADEVIO.bt.psa.v4.Message
Imports DRADEVIO.bt.psa.v4.Utility
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.Utility.Message


#If SDKLIBV401 Then
Imports MFP = DRADEVIO.bt.psa.v4.DataObjectV401
#Else
Imports MFP = DRADEVIO.bt.psa.v4.DataObjectV40
#End If
Namespace Utility
    Partial Public Class CMessageUtility
        ''' <summary>
        ''' Serializes only target.WindowsNetwork, not the whole network setting, and returns the
        ''' children of its WindowsNetwork element, with counts added for the repeated SmbPrinter
        ''' and Server items. A null target throws inside the Try, so the method returns Nothing.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_WindowsNetwork(ByVal target As MFP.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Dim myDocument As New Xml.XmlDocument
            Dim myNameSpace As Xml.XmlNamespaceManager
            Dim myNodeList As Xml.XmlNodeList
            Dim myXmlString As String
            Dim myArraySizeElement As Xml.XmlElement
            Dim myPartentNode As Xml.XmlNode
            Try
                myXmlString = CXmlSerializeUtility.GetSerializedXml(target.WindowsNetwork, GetType(MFP.Device.AdminSetting.Network.CWindowsNetwork), MessageNamespace)
                myDocument.LoadXml(myXmlString)
                myNameSpace = New Xml.XmlNamespaceManager(myDocument.NameTable)
                myNameSpace.AddNamespace("m", MessageNamespace)

                ' Errors in this inner block are swallowed. The method then returns the full
                ' serialized string, wrapper element included, rather than the trimmed fragment.
                ' Only a serialize or load error reaches the outer handler and yields Nothing.
                Try
                    myNodeList = myDocument.SelectNodes("//SmbPrinter")
                    ' With three SmbPrinter elements, an element <ArraySize>3</ArraySize> becomes
                    ' the first child of the first match's parent. With none, nothing is added.
                    ' All matches anywhere in the document are counted into this one element.
                    If myNodeList.Count > 0 Then
                        myPartentNode = myNodeList.Item(0).ParentNode
                        myArraySizeElement = myDocument.CreateElement("ArraySize")
                        myArraySizeElement.InnerText = myNodeList.Count.ToString
                        myPartentNode.InsertBefore(myArraySizeElement, myPartentNode.FirstChild)
                    End If

                    ' Counted on its own, whatever the SmbPrinter result, so a document with both
                    ' lists gets two ArraySize elements, each under its own list's parent.
                    myNodeList = myDocument.SelectNodes("//Server")
                    If myNodeList.Count > 0 Then
                        myPartentNode = myNodeList.Item(0).ParentNode
                        myArraySizeElement = myDocument.CreateElement("ArraySize")
                        myArraySizeElement.InnerText = myNodeList.Count.ToString
                        myPartentNode.InsertBefore(myArraySizeElement, myPartentNode.FirstChild)
                    End If

                    ' InnerXml drops the WindowsNetwork start and end tags but keeps every child,
                    ' including the ArraySize elements inserted above.
                    myXmlString = myDocument.SelectSingleNode("//WindowsNetwork").InnerXml
                    ' A plain text replace, so every occurrence of WinsServerList in the fragment
                    ' becomes ServerList, in element names and in text values alike.
                    myXmlString = myXmlString.Replace("WinsServerList", "ServerList")

                Catch ex As Exception
                End Try

                Return myXmlString
            Catch ex As Exception
                Return Nothing
            Finally
                myNodeList = Nothing
                myPartentNode = Nothing
                myDocument = Nothing
            End Try

        End Function

        ''' <summary>
        ''' Returns the serialized WebDav setting whole, with no ArraySize element and no
        ''' unwrapping. A null target or any serialization failure gives Nothing.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_WebDav(ByVal target As MFP.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Try
                Dim myXmlString As String
                myXmlString = CXmlSerializeUtility.GetSerializedXml(target.WebDav, GetType(MFP.Device.AdminSetting.Network.CWebDavSetting), MessageNamespace)
                Return myXmlString

            Catch ex As Exception
                Return Nothing
            End Try

        End Function

        ''' <summary>
        ''' Follows the same pattern as the Windows network method. ReferLicenceGroup elements are
        ''' counted, and the content of the ReferLicence element is returned. If the inner step
        ''' fails, the full serialized text comes back instead.
        ''' </summary>
        Public Shared Function GetDevicePermanentSetting_ReferLicence(ByVal target As MFP.Device.AdminSetting.Permanent.CReferLicenceSetting, ByVal MessageNamespace As String) As String
            Dim myDocument As New Xml.XmlDocument
            Dim myNameSpace As Xml.XmlNamespaceManager
            Dim myNodeList As Xml.XmlNodeList
            Dim myXmlString As String
            Dim myArraySizeElement As Xml.XmlElement
            Dim myPartentNode As Xml.XmlNode
            Try
                myXmlString = CXmlSerializeUtility.GetSerializedXml(target, GetType(MFP.Device.AdminSetting.Permanent.CReferLicenceSetting), MessageNamespace)
                myDocument.LoadXml(myXmlString)
                myNameSpace = New Xml.XmlNamespaceManager(myDocument.NameTable)
                myNameSpace.AddNamespace("m", MessageNamespace)

                Try
                    myNodeList = myDocument.SelectNodes("//ReferLicenceGroup")
                    If myNodeList.Count > 0 Then
                        myPartentNode = myNodeList.Item(0).ParentNode
                        myArraySizeElement = myDocument.CreateElement("ArraySize")
                        myArraySizeElement.InnerText = myNodeList.Count.ToString
                        myPartentNode.InsertBefore(myArraySizeElement, myPartentNode.FirstChild)
                    End If

                    myXmlString = myDocument.SelectSingleNode("//ReferLicence").InnerXml
                Catch ex As Exception
                End Try

                Return myXmlString
            Catch ex As Exception
                Return Nothing
            Finally
                myNodeList = Nothing
                myPartentNode = Nothing
                myDocument = Nothing
            End Try

        End Function

        ''' <summary>
        ''' "//Tsi" matches only elements named exactly Tsi, so the TsiConfiguration wrapper is not
        ''' counted. The returned text is the content of TsiConfiguration, including the ArraySize
        ''' element.
        ''' </summary>
        Public Shared Function GetTsi(ByVal target As MFP.Device.AdminSetting.Permanent.CTsi, ByVal MessageNamespace As String) As String
            Dim myDocument As New Xml.XmlDocument
            Dim myNameSpace As Xml.XmlNamespaceManager
            Dim myNodeList As Xml.XmlNodeList
            Dim myXmlString As String
            Dim myArraySizeElement As Xml.XmlElement
            Dim myPartentNode As Xml.XmlNode
            Try
                myXmlString = CXmlSerializeUtility.GetSerializedXml(target, GetType(MFP.Device.AdminSetting.Permanent.CTsi), MessageNamespace)
                myDocument.LoadXml(myXmlString)
                myNameSpace = New Xml.XmlNamespaceManager(myDocument.NameTable)
                myNameSpace.AddNamespace("m", MessageNamespace)

                Try
                    myNodeList = myDocument.SelectNodes("//Tsi")
                    If myNodeList.Count > 0 Then
                        myPartentNode = myNodeList.Item(0).ParentNode
                        myArraySizeElement = myDocument.CreateElement("ArraySize")
                        myArraySizeElement.InnerText = myNodeList.Count.ToString
                        myPartentNode.InsertBefore(myArraySizeElement, myPartentNode.FirstChild)
                    End If
                    myXmlString = myDocument.SelectSingleNode("//TsiConfiguration").InnerXml
                Catch ex As Exception
                End Try

                Return myXmlString
            Catch ex As Exception
                Return Nothing
            Finally
                myNodeList = Nothing
                myPartentNode = Nothing
                myDocument = Nothing
            End Try

        End Function

        ''' <summary>
        ''' Returns the serialized power setting as is, or Nothing if serialization throws.
        ''' </summary>
        Public Shared Function GetPowerSetting(ByVal target As MFP.Device.AdminSetting.Permanent.CPower, ByVal MessageNamespace As String) As String
            Try
                Dim myPowerXmlString As String
                myPowerXmlString = CXmlSerializeUtility.GetSerializedXml(target, GetType(MFP.Device.AdminSetting.Permanent.CPower), MessageNamespace)
                Return myPowerXmlString

            Catch ex As Exception
                Return Nothing
            End Try

        End Function

        '<summary>
        '文字列をHTMLに変換する（CSV-Export時に使用）
        '</summary>
        '<paramref name="str">変換前の文字列</paramref>
        '<returns>変換後のHTML</returns>
        Public Shared Function ToSafeHtml(ByVal str As String) As String
            '特殊文字の変換
            str = System.Text.RegularExpressions.Regex.Replace(str, "&", "&amp;")
            ' The & replacement above must stay first. Otherwise the & in &quot;, &lt; and &gt;
            ' would be escaped again, giving &amp;lt;. A null str throws ArgumentNullException.
            str = System.Text.RegularExpressions.Regex.Replace(str, """", "&quot;")
            str = System.Text.RegularExpressions.Regex.Replace(str, "<", "&lt;")
            str = System.Text.RegularExpressions.Regex.Replace(str, ">", "&gt;")
            ' Runs after the bracket escaping, so the brackets of the inserted <br> survive. Only
            ' the CR LF pair is replaced; a lone LF or CR stays. For example, a<b followed by CR
            ' LF and c becomes a&lt;b<br>c.
            str = System.Text.RegularExpressions.Regex.Replace(str, vbCrLf, "<br>")
            Return str
        End Function


        ''' <summary>
        ''' Turns off the header/footer stamp on each program key whose enabled stamp refers to an
        ''' ID that source lists with Enable set to Off, clearing that ID. It returns True when
        ''' Terget is Nothing or the loop completes. Any exception returns flag, which still holds
        ''' the Boolean default False, and keys handled before the failure stay changed.
        ''' </summary>
        Public Shared Function CheckHeaderHooterEnable( _
            ByVal source As MFP.Device.AdminSetting.Permanent.CHeaderFooterInf, _
            ByRef Terget As MFP.Device.Address.CProgramKeyCollection) As Boolean
            Dim flag As Boolean

            Try

                If Terget Is Nothing Then
                    Return True
                End If

                ' Keys are changed in place, so the caller's collection holds the result. A key
                ' whose stamp is already disabled is left untouched even if its ID is switched
                ' off.
                For Each target As MFP.Device.Address.CProgramKey In Terget
                    If target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.IsEnable Then
                        ' A null source, or a key without a PrintConfiguration chain, throws here
                        ' and ends the method with False.
                        For Each value As MFP.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStamp In source.HeaderFooterStampList
                            If target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.HeaderFooterID.Equals(value.HeaderFooterID) Then
                                ' String.Equals is case-sensitive, so "off" or "OFF" leaves the
                                ' stamp enabled. Exit For leaves only the inner loop; the outer
                                ' loop goes on to the next key.
                                If value.Enable.Equals("Off") Then
                                    target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.IsEnable = False
                                    target.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.HeaderFooterID = ""
                                    Exit For
                                End If
                            End If
                        Next
                    End If
                Next
            Catch ex As Exception
                Return flag
            End Try
            Return True
        End Function


        ''' <summary>
        ''' Rewrites the listed numeric strings of a program key, from en-US number form into the
        ''' current culture's form, in place. Each branch skips null or empty values. It parses with
        ''' en-US, where the comma is a thousands separator, then formats with CurrentCulture.
        ''' </summary>
        Private Shared Function ChgDecimalpoint(ByRef source As MFP.Device.Address.CProgramKey) As Boolean
            Try
                With source.ScanConfiguration
                    With .OriginalSize
                        ' Under de-DE, for example, 12.5 parses to 12.5 and is written back as
                        ' 12,5. The step cannot be repeated safely. A second call reads 12,5 with
                        ' en-US rules as 125 and writes 125, so each key must go through this
                        ' conversion only once.
                        If String.IsNullOrEmpty(.Dimension.X) = False Then
                            Dim i As Double

                            i = Convert.ToDouble(.Dimension.X, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Dimension.X = Convert.ToString(i, System.Globalization.CultureInfo.CurrentCulture)
                        End If

                        If String.IsNullOrEmpty(.Dimension.Y) = False Then
                            Dim i As Double

                            i = Convert.ToDouble(.Dimension.Y, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Dimension.Y = Convert.ToString(i, System.Globalization.CultureInfo.CurrentCulture)
                        End If
                    End With

                    ' The X and Y zoom ratios get the same en-US-to-current-culture rewrite.
                    With .Zoom.XYZoom
                        If String.IsNullOrEmpty(.X) = False Then
                            Dim i As Double

                            i = Convert.ToDouble(.X, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .X = Convert.ToString(i, System.Globalization.CultureInfo.CurrentCulture)
                        End If

                        If String.IsNullOrEmpty(.Y) = False Then
                            Dim i As Double

                            i = Convert.ToDouble(.Y, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Y = Convert.ToString(i, System.Globalization.CultureInfo.CurrentCulture)
                        End If
                    End With

                    ' Center and the four edge erase widths are converted one by one. A failure on
                    ' one leaves the later ones in en-US form.
                    With .OriginalErase

                        If String.IsNullOrEmpty(.Center) = False Then
                            Dim i As Double

                            i = Convert.ToDouble(.Center, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Center = Convert.ToString(i, System.Globalization.CultureInfo.CurrentCulture)
                        End If

                        If String.IsNullOrEmpty(.Top) = False Then
                            Dim i As Double

                            i = Convert.ToDouble(.Top, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Top = Convert.ToString(i, System.Globalization.CultureInfo.CurrentCulture)
                        End If

                        If String.IsNullOrEmpty(.Bottom) = False Then
                            Dim i As Double

                            i = Convert.ToDouble(.Bottom, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Bottom = Convert.ToString(i, System.Globalization.CultureInfo.CurrentCulture)
                        End If

                        If String.IsNullOrEmpty(.Left) = False Then
                            Dim i As Double

                            i = Convert.ToDouble(.Left, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Left = Convert.ToString(i, System.Globalization.CultureInfo.CurrentCulture)
                        End If

                        If String.IsNullOrEmpty(.Right) = False Then
                            Dim i As Double

                            i = Convert.ToDouble(.Right, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Right = Convert.ToString(i, System.Globalization.CultureInfo.CurrentCulture)
                        End If
                    End With

                    ' The binding margin value is handled like the fields above.
                    With .Bind

                        If String.IsNullOrEmpty(.Value) = False Then
                            Dim i As Double

                            i = Convert.ToDouble(.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Value = Convert.ToString(i, System.Globalization.CultureInfo.CurrentCulture)
                        End If

                    End With
                End With

                ' The print side covers the horizontal and vertical position adjustments of the
                ' date, page and text stamps.
                With source.PrintConfiguration.TextPrintInfo
                    With .DateStamp.PositionAdjust
                        If String.IsNullOrEmpty(.Horizontal.Value) = False Then
                            Dim i As Double

                            i = Convert.ToDouble(.Horizontal.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Horizontal.Value = Convert.ToString(i, System.Globalization.CultureInfo.CurrentCulture)
                        End If

                        If String.IsNullOrEmpty(.Vertical.Value) = False Then
                            Dim i As Double

                            i = Convert.ToDouble(.Vertical.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Vertical.Value = Convert.ToString(i, System.Globalization.CultureInfo.CurrentCulture)
                        End If

                    End With

                    With .PageStamp.PositionAdjust

                        If String.IsNullOrEmpty(.Horizontal.Value) = False Then
                            Dim i As Double

                            i = Convert.ToDouble(.Horizontal.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Horizontal.Value = Convert.ToString(i, System.Globalization.CultureInfo.CurrentCulture)
                        End If

                        If String.IsNullOrEmpty(.Vertical.Value) = False Then
                            Dim i As Double

                            i = Convert.ToDouble(.Vertical.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Vertical.Value = Convert.ToString(i, System.Globalization.CultureInfo.CurrentCulture)
                        End If

                    End With

                    With .Stamp.PositionAdjust

                        If String.IsNullOrEmpty(.Horizontal.Value) = False Then
                            Dim i As Double

                            i = Convert.ToDouble(.Horizontal.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Horizontal.Value = Convert.ToString(i, System.Globalization.CultureInfo.CurrentCulture)
                        End If

                        If String.IsNullOrEmpty(.Vertical.Value) = False Then
                            Dim i As Double

                            i = Convert.ToDouble(.Vertical.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Vertical.Value = Convert.ToString(i, System.Globalization.CultureInfo.CurrentCulture)
                        End If

                    End With

                End With

            Catch ex As Exception
                ' A value that en-US cannot parse, or a null sub-object anywhere on a path, ends
                ' the conversion here. Values converted before that point keep their new form and
                ' the rest stay as they were, so False means the key may be partly converted.
                Return False
            End Try
            Return True

        End Function


    End Class

    ''' <summary>
    ''' Reads the device request callback ports from application settings, repairing missing or bad
    ''' values with built-in defaults.
    ''' </summary>
    Public Class CSetting
        ''' <summary>
        ''' Sub key passed to CRegistry for both port values.
        ''' </summary>
        Const REG_SUB_KEY As String = "Com"
        ''' <summary>
        ''' Defaults used and stored when no valid port is found: one for plain connections and one
        ''' for SSL.
        ''' </summary>
        Const DEF_CALLBACK_PORT As Integer = 51987
        Const DEF_CALLBACK_PORT_SSL As Integer = 51988

        ''' <summary>
        ''' Returns the stored DevReqPort value. For example, a stored value of 8080 returns 8080,
        ''' while a missing value or the text abc returns 51987 and stores it.
        ''' </summary>
        Public Shared Function GetDevReqPort() As Integer
            Dim register As New bt.psa.v2.Library.AppSetting.CRegistry(REG_SUB_KEY)

            Dim port As String = Convert.ToString(register.GetValue("DevReqPort"))

            ' A missing value reads back as an empty string. A value that Convert.ToInt32 cannot
            ' parse, such as 1.5, is replaced as well.
            If "".Equals(port) OrElse Not Integer.TryParse(port, Nothing) Then
                port = DEF_CALLBACK_PORT.ToString()
                ' Writing the default back means later reads, here or by any other reader of the
                ' same setting, find a valid value without falling back again.
                register.SetValue("DevReqPort", port)
            End If

            ' This cannot throw, because TryParse already accepted the string with the same
            ' integer rules and current culture. No port range check is applied, so any text that
            ' fits an Int32, such as 0 or 70000, is returned as is.
            Return Convert.ToInt32(port)
        End Function


        ''' <summary>
        ''' Same flow as GetDevReqPort, but under its own value name DevReqPortSSL with default
        ''' 51988. Repairing one port never changes the other.
        ''' </summary>
        Public Shared Function GetDevReqPortSSL() As Integer
            Dim register As New bt.psa.v2.Library.AppSetting.CRegistry(REG_SUB_KEY)

            Dim port As String = Convert.ToString(register.GetValue("DevReqPortSSL"))

            If "".Equals(port) OrElse Not Integer.TryParse(port, Nothing) Then
                port = DEF_CALLBACK_PORT_SSL.ToString()
                register.SetValue("DevReqPortSSL", port)
            End If

            Return Convert.ToInt32(port)
        End Function
    End Class
End Namespace
