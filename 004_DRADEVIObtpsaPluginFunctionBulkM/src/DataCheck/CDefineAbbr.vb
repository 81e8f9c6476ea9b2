' Supplies the fixed set of keys for a record whose root element is named by ROOT_ELEMENT_NAME. A
' caller gets the list from the shared GetDefineKeyList and can compare its own keys against it.
' The class keeps no state between calls, so the two members can be used in any order.
Namespace DataCheck

    ''' <summary>
    ''' Has only shared and constant members, so nothing in it depends on creating an instance.
    ''' </summary>
    Public Class CDefineAbbr

        ''' <summary>
        ''' Being a Const, this string is copied into calling assemblies when they are compiled, so
        ''' a change here reaches other assemblies only once they are rebuilt.
        ''' </summary>
        Public Const ROOT_ELEMENT_NAME As String = "Abbr"

        ''' <summary>
        ''' Builds a fresh StringCollection on every call, so a caller that adds or removes entries
        ''' changes only its own copy. The result holds 87 entries in insertion order. Lookups such
        ''' as Contains use ordinal, case-sensitive string equality, so "abbrno" would not match
        ''' "AbbrNo".
        ''' </summary>
        Public Shared Function GetDefineKeyList() As System.Collections.Specialized.StringCollection
            ' 定義されるキーリスト
            Dim defineKeyList As New Global.System.Collections.Specialized.StringCollection
            ' Top-level keys have a single segment, while nested keys join their segments with
            ' dots, for example "SendConfiguration.SendGroup" has two segments.
            defineKeyList.Add("AbbrNo")
            defineKeyList.Add("Name")
            defineKeyList.Add("SearchKey")
            defineKeyList.Add("WellUse")
            defineKeyList.Add("Furigana")
            defineKeyList.Add("Language")
            ' StringCollection accepts duplicates and does not check them, so a key added twice
            ' here would appear twice in the result and be counted twice by any caller that counts
            ' the list.
            defineKeyList.Add("SendConfiguration.SendGroup")
            defineKeyList.Add("SendConfiguration.NotificationMode.Notification")
            defineKeyList.Add("SendConfiguration.NotificationMode.EmailMode.To")
            defineKeyList.Add("SendConfiguration.EmailInfo.SubjectNo")
            defineKeyList.Add("SendConfiguration.EmailInfo.ContentsNo")
            defineKeyList.Add("SendConfiguration.AddressInfo.SendMode")
            defineKeyList.Add("SendConfiguration.AddressInfo.EmailMode.To")
            defineKeyList.Add("SendConfiguration.AddressInfo.IPFaxT38.LineSetting")
            defineKeyList.Add("SendConfiguration.AddressInfo.IPFaxT38.TransmissionMethod")
            defineKeyList.Add("SendConfiguration.AddressInfo.IPFaxT38.DirectMethod")
            defineKeyList.Add("SendConfiguration.AddressInfo.IPFaxT38.DirectMethod.IPAddressURI")
            defineKeyList.Add("SendConfiguration.AddressInfo.IPFaxT38.DirectMethod.PortNumber")
            defineKeyList.Add("SendConfiguration.AddressInfo.IPFaxT38.SipServerMethod")
            defineKeyList.Add("SendConfiguration.AddressInfo.IPFaxT38.SipServerMethod.SipUserName")
            defineKeyList.Add("SendConfiguration.AddressInfo.IPFaxT38.ConnectionMode")
            defineKeyList.Add("SendConfiguration.AddressInfo.FtpServerMode.User")
            defineKeyList.Add("SendConfiguration.AddressInfo.FtpServerMode.Password")
            defineKeyList.Add("SendConfiguration.AddressInfo.FtpServerMode.Folder")
            defineKeyList.Add("SendConfiguration.AddressInfo.FtpServerMode.Address")
            defineKeyList.Add("SendConfiguration.AddressInfo.FtpServerMode.PortNo")
            defineKeyList.Add("SendConfiguration.AddressInfo.FtpServerMode.Proxy")
            defineKeyList.Add("SendConfiguration.AddressInfo.FtpServerMode.Anonymous")
            defineKeyList.Add("SendConfiguration.AddressInfo.FtpServerMode.Passive")
            defineKeyList.Add("SendConfiguration.AddressInfo.SmbMode.Host")
            defineKeyList.Add("SendConfiguration.AddressInfo.SmbMode.User")
            defineKeyList.Add("SendConfiguration.AddressInfo.SmbMode.Password")
            defineKeyList.Add("SendConfiguration.AddressInfo.SmbMode.Folder")
            defineKeyList.Add("SendConfiguration.AddressInfo.BoxMode.Name")
            defineKeyList.Add("SendConfiguration.AddressInfo.BoxMode.BoxID")
            defineKeyList.Add("SendConfiguration.AddressInfo.FaxMode.PhoneNumber")
            defineKeyList.Add("SendConfiguration.AddressInfo.IfaxMode.To")
            defineKeyList.Add("SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber")
            defineKeyList.Add("SendConfiguration.AddressInfo.IPAddressFaxMode.Host")
            defineKeyList.Add("SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo")
            defineKeyList.Add("SendConfiguration.AddressInfo.AbbrNo")
            defineKeyList.Add("SendConfiguration.AddressInfo.GroupAbbrNo")
            defineKeyList.Add("FaxConfiguration.FaxCommonMode.FaxCapability")
            defineKeyList.Add("FaxConfiguration.FaxCommonMode.CommLine.Auto")
            defineKeyList.Add("FaxConfiguration.FaxCommonMode.CommLine.Line")
            defineKeyList.Add("FaxConfiguration.FaxCommonMode.Overseas")
            defineKeyList.Add("FaxConfiguration.FaxCommonMode.Ecm")
            defineKeyList.Add("FaxConfiguration.FaxCommonMode.V34Modem")
            defineKeyList.Add("FaxConfiguration.FaxCommonMode.InOutSide.Enable")
            defineKeyList.Add("FaxConfiguration.FaxCommonMode.InOutSide.Side")
            defineKeyList.Add("FaxConfiguration.FaxCommonMode.NumberOfOriginal")
            defineKeyList.Add("FaxConfiguration.FaxCommonMode.Check")
            defineKeyList.Add("FaxConfiguration.FaxSendMode.QuickSend")
            defineKeyList.Add("FaxConfiguration.FaxSendMode.PasswordSend")
            defineKeyList.Add("FaxConfiguration.FaxSendMode.PollingSend")
            defineKeyList.Add("FaxConfiguration.FaxSendMode.FCode")
            defineKeyList.Add("FaxConfiguration.FaxSendMode.IdSend")
            defineKeyList.Add("FaxConfiguration.FaxSendMode.Timer.Enable")
            defineKeyList.Add("FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour")
            defineKeyList.Add("FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute")
            defineKeyList.Add("FaxConfiguration.FaxSendMode.TxSUB")
            defineKeyList.Add("FaxConfiguration.FaxSendMode.TxPWD")
            defineKeyList.Add("FaxConfiguration.FaxSendMode.TxSEP")
            defineKeyList.Add("FaxConfiguration.NetworkFaxMode.Model")
            defineKeyList.Add("FaxConfiguration.IfaxMode.Capability.IfaxCapability")
            defineKeyList.Add("FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100")
            defineKeyList.Add("FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200")
            defineKeyList.Add("FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300")
            defineKeyList.Add("FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400")
            defineKeyList.Add("FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600")
            defineKeyList.Add("FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth1")
            defineKeyList.Add("FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth2")
            defineKeyList.Add("FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth3")
            defineKeyList.Add("FaxConfiguration.IfaxMode.Capability.Compression.Mh")
            defineKeyList.Add("FaxConfiguration.IfaxMode.Capability.Compression.Mr")
            defineKeyList.Add("FaxConfiguration.IfaxMode.Capability.Compression.Mmr")
            defineKeyList.Add("FaxConfiguration.IfaxMode.Capability.Compression.Jbig")
            ' These WebDavMode keys come after the FaxConfiguration block even though they begin
            ' with "SendConfiguration.AddressInfo". As a result, keys that share a prefix are not
            ' always next to each other, and a caller must not expect one prefix to occupy a
            ' single run of the list.
            defineKeyList.Add("SendConfiguration.AddressInfo.WebDavMode.User")
            defineKeyList.Add("SendConfiguration.AddressInfo.WebDavMode.Password")
            defineKeyList.Add("SendConfiguration.AddressInfo.WebDavMode.Folder")
            defineKeyList.Add("SendConfiguration.AddressInfo.WebDavMode.Address")
            defineKeyList.Add("SendConfiguration.AddressInfo.WebDavMode.PortNo")
            defineKeyList.Add("SendConfiguration.AddressInfo.WebDavMode.Proxy")
            defineKeyList.Add("SendConfiguration.AddressInfo.WebDavMode.Ssl")
            ' The last three keys start with "ReferLicence". That spelling must match exactly,
            ' because the comparison is ordinal, so "ReferLicense" would not match.
            defineKeyList.Add("ReferLicence.UseReferLicence")
            defineKeyList.Add("ReferLicence.ReferGroupNo")
            defineKeyList.Add("ReferLicence.ReferPossibleLevel")

            ' Returns the collection that was just built, so the caller owns it and nothing else
            ' holds a reference to it.
            Return defineKeyList
        End Function
    End Class
End Namespace
