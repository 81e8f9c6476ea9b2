' Holds one Abbr address entry: text fields, a WellUse flag kept as text, send and fax
' configuration objects, reference-licence settings, an address kind and an edit state, all
' created by the constructor. Copy and Equals walk these members in turn, handing nested objects
' to their own Copy and Equals. For tab-separated export, a shared column-name list filled once by
' the shared constructor gives the header, and GetPackageDataRecord reads the same columns in the
' same order through dotted property paths; certificate and photo data have their own header and
' record pairs. EditFlag, SendMode, SendGroup and the fax model are turned into checks and enum
' values.
Option Explicit On 

Imports DRADEVIO.bt.psa.v4.DataObjectUtility.CDataUtility
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine
Imports System.Collections.Specialized
Imports System

Namespace Address
    ''' <summary>
    '''  Abbr¨—p
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    <System.Xml.Serialization.XmlType("Abbr")> _
    Public Class CAbbr

#Region "member variables"

#Region "CSV‹¤’Ê"

        '. Ô†
        Private myAbbrNo As String
        '. –¼Ì
        Private myName As String
        '. ƒtƒŠƒKƒi
        '2016.10 Add
        Private myFurigana As String
        '. Œ¾Œê
        '2016.10 Add
        Private myLanguage As String
        '. ŒŸõƒL[
        Private mySearchKey As String
        '. Šµ—p‹ÖŽ~
        Private myWellUse As String
        '. EnableCommunicationSetting
        Private myEnableCommunicationSetting As String

        '. ‘—MÝ’è(ƒOƒ‹[ƒvè)
        Private mySendConfiguration As Parameter.CSendConfiguration
        'FAXÝ’è
        Private myFaxConfiguration As Parameter.CFaxConfiguration

        '. “Ï‹Ü”ny½”‚É‚Í‚È‚¢z7
        Private myEditFlag As EEditFlag

#End Region

#Region "CSV–¢‘Î‰ž€–Ú"
        '. ŽQÆŒ ÝÝ’è
        Private myReferLicence As Parameter.CReferLicence
        'Add 2010/10/22
        '. ŒöŠJÝÝ’è
        Private myOldAbbrNo As String
        'Add End
#End Region


#End Region

#Region "declaration of variables & constants"

        '2008-8-7 Changed from here
        '. ’Z‹L†”FÔ†–{‘ÌŒÅ—LŒ…
        Public Const LENGTH_NUMBER As Integer = 4
        '2008-8-7 Changed to here
        Private Shared m_PackageDataName As StringCollection
#Region "Language Name"

        '2016.10 ADD 81530 CHANGED Start
        Public Const Language_Zh_Cn As String = "Zh_Cn"
        ''' <summary>
        ''' Default for Language, set by both the constructor and SetDefault; SetDefault also writes
        ''' this same text into SearchKey.
        ''' </summary>
        Public Const Language_Other As String = "Other"

#End Region
        '2016.10 ADD END

#End Region

#Region " Property "

#Region "CSV‹¤’Ê"


        ''' <summary>
        '''  Ô†
        ''' </summary>
        ''' <value> ’l‚Í4Œ‚Å—^‚¦‚é </value>
        ''' <remarks>
        ''' 0—l‚©‚ç–„‚ß‚½4Œ‚Ì—R”‚É‚·‚é</remarks>
        Public Property AbbrNo() As String
            Get
                ' Held as free text; DispAbbrNo pads numeric values to four digits only for
                ' display, and Equals compares the stored text exactly, so "7" and "0007" are
                ' different numbers here.
                Return myAbbrNo
            End Get
            Set(ByVal Value As String)
                myAbbrNo = Value
            End Set
        End Property


        ''' <summary>
        '''  –¼Ì
        ''' </summary>
        ''' <value> standard string</value>
        ''' <remarks>
        ''' </remarks>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property
        ''' <summary>
        '''  ƒtƒŠƒKƒi
        ''' </summary>
        ''' <value> standard string</value>
        ''' <remarks>
        ''' </remarks>
        Public Property Furigana() As String
            Get
                Return myFurigana
            End Get
            Set(ByVal value As String)
                myFurigana = value
            End Set
        End Property
        ''' <summary>
        '''  Œ¾Œê
        ''' </summary>
        ''' <value> standard string</value>
        ''' <remarks>
        ''' </remarks>
        Public Property Language() As String
            Get
                Return myLanguage
            End Get
            Set(ByVal value As String)
                myLanguage = value
            End Set
        End Property

        ''' <summary>
        '''  —p
        ''' </summary>
        ''' <value> standard string</value>
        ''' <remarks>
        ''' </remarks>
        Public Property SearchKey() As String
            Get
                Return mySearchKey
            End Get
            Set(ByVal Value As String)
                mySearchKey = Value
            End Set
        End Property

        ''' <summary>
        '''  ‹ÖŽ~Šµ—p
        ''' </summary>
        ''' <value> standard string</value>
        ''' <remarks>
        ''' </remarks>
        Public Property WellUse() As String
            Get
                ' Stored as text; the constructor and SetDefault fill it from a Boolean, giving
                ' "False", and IsWellUse reads it back as a Boolean.
                Return myWellUse
            End Get
            Set(ByVal Value As String)
                myWellUse = Value
            End Set
        End Property
        ''' <summary>
        '''  EnableCommunicationSetting
        ''' </summary>
        ''' <value> standard string</value>
        ''' <remarks>
        ''' </remarks>
        Public Property EnableCommunicationSetting() As String
            Get
                Return myEnableCommunicationSetting
            End Get
            Set(ByVal Value As String)
                myEnableCommunicationSetting = Value
            End Set
        End Property
        ''' <summary>
        '''  ‘—MÝ’è
        ''' </summary>
        ''' <value> “Ý”z—ñ </value>
        ''' <remarks>
        ''' </remarks>
        Public Property SendConfiguration() As Parameter.CSendConfiguration
            Get
                ' Copy, Equals, GetKeyString, WhatIsMySendMode, WhatIsMySendGroup and the
                ' certificate and photo records all dereference this object and its AddressInfo
                ' without checks, so it must not be Nothing when they run.
                Return mySendConfiguration
            End Get
            Set(ByVal Value As Parameter.CSendConfiguration)
                mySendConfiguration = Value
            End Set
        End Property
        ''' <summary>
        ''' FaxÝ’è
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        Public Property FaxConfiguration() As Parameter.CFaxConfiguration
            Get
                Return Me.myFaxConfiguration
            End Get
            Set(ByVal Value As Parameter.CFaxConfiguration)
                Me.myFaxConfiguration = Value
            End Set
        End Property
        ''' <summary>
        ''' “Ï‹Ü”
        ''' </summary>
        ''' <remarks>
        ''' “o˜^Ï‚â‚±‚±‚©‚ç“Ç‚Ý‚³‚ç‚ê‚ê‚Î
        ''' “Ï‹Ü”—L‚č
        ''' Œo˜^”ನ•ÏX•ûŽ®‚þ@—vŒx‚­
        ''' </remarks>
        Public Property EditFlag() As EEditFlag
            Get
                ' Copied by Copy but not compared by Equals; IsEntry, IsEdited, IsError and
                ' IsExist decide their results from this value alone.
                Return myEditFlag
            End Get
            Set(ByVal value As EEditFlag)
                myEditFlag = value
            End Set
        End Property

#End Region

#Region "““à•””‚Å‚Ì‰ðŒˆÏ‚Ý"
        ''' <summary>
        ''' ŽQÆŒ ÝÝ’è
        ''' </summary>
        ''' <value> ŽQÆŒÝ’è—v </value>
        ''' <remarks>
        ''' </remarks>
        Property ReferLicence() As Parameter.CReferLicence
            Get
                ' Declared without an access modifier, which makes it Public like the other
                ' properties of the class.
                Return myReferLicence
            End Get
            Set(ByVal Value As Parameter.CReferLicence)
                myReferLicence = Value
            End Set
        End Property

#End Region

#End Region

#Region "Constructor"

        ''' <summary>
        ''' ƒRƒ“ƒXƒgƒ‰ƒNƒ^ 
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        Public Sub New()

            ' Every string field gets a non-Nothing value here, which the String.Equals calls in
            ' Equals need.
            myAbbrNo = ""
            myName = ""
            myFurigana = String.Empty
            myLanguage = Language_Other
            mySearchKey = ""
            ' The Boolean False is implicitly converted to the text "False", the form IsWellUse
            ' and Equals expect.
            myWellUse = False
            myEnableCommunicationSetting = ""
            ' The nested objects are created here, so Copy, Equals and the export methods can use
            ' them directly as long as no caller assigns Nothing later.
            mySendConfiguration = New Parameter.CSendConfiguration
            myFaxConfiguration = New Parameter.CFaxConfiguration
            ' A fresh entry counts as unregistered, so IsEntry, IsEdited, IsError and IsExist all
            ' return False until EditFlag changes.
            myEditFlag = EEditFlag.NotRegistered
            myReferLicence = New Parameter.CReferLicence()
            ' AddressKind starts as "Public", the same value that SetDefault and
            ' GetPackageDataRecord assign.
            myAddressKind = "Public"
            myOldAbbrNo = ""

        End Sub
#End Region

#Region "method CAbbr"

        '''*****************************************************************************
        ''' <summary>
        ''' ƒCƒìƒXƒ^ƒ“ƒX‚ð‘‚«ŽÌ‚Ä‚½‚Ü‚Ü‚Ì“®ˆì‚ªCopy‚Æ‚¢‚¤‚±‚Æ‚È‚Ì‚Å‚Ý‚ñ‚È‚ÃŠÆ‘z“I‚É‰ðŒˆ
        ''' </summary>
        ''' <returns>Abbr‚ÌCopyƒI[ƒuƒWƒFƒNƒg</returns>
        ''' '
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' <para>Created: 2008/05/09</para>
        ''' </history>
        '''*****************************************************************************
        Public Function Copy() As CAbbr

            ' The new object's constructor already builds fresh nested objects; the With block
            ' then replaces them with copies of this object's nested settings.
            Dim _Object As New CAbbr
            With _Object
                .AbbrNo = Me.AbbrNo
                .EditFlag = Me.EditFlag
                .Name = Me.Name
                .Furigana = Me.Furigana
                .Language = Me.Language
                .SearchKey = Me.SearchKey
                .WellUse = Me.WellUse
                .EnableCommunicationSetting = Me.EnableCommunicationSetting
                ' Nested configurations go through their own Copy methods, so the new entry gets
                ' separate objects rather than shared references; the strings can be shared
                ' because they are immutable.
                .SendConfiguration = Me.SendConfiguration.Copy
                .FaxConfiguration = Me.FaxConfiguration.Copy
                .ReferLicence = Me.ReferLicence.Copy
                ' OldAbbrNo, IsLinkedToTsi and IsLinkedToForward are not carried over, so the copy
                ' has them at their initial values: "" and False.
                .AddressKind = Me.AddressKind

            End With

            Copy = _Object

        End Function
        '''<summary>
        ''' ˆø”‚É“n‚³‚ê‚½CAbbr‚ÆA‚±‚ÌCAbbr‚Æ‚ª“™’l‚©‚ð”»’è‚·‚é
        ''' </summary>
        ''' <param name="objInfo">
        ''' </param>
        ''' <returns>
        ''' True:“™’l/ False:“™’l‚Å‚È‚¢
        ''' </returns>
        ''' <remarks> 
        ''' <para>Created 2008/01/21 </para>
        ''' </remarks>
        Public Function Equals(ByVal objInfo As CAbbr) As Boolean

            ' The result starts as False, so every Exit Function below reports inequality; only
            ' reaching the end returns True.
            Equals = False

            With objInfo
                ' String fields are compared case-sensitively through String.Equals, and objInfo
                ' and every compared field must be non-Nothing, or the call throws
                ' NullReferenceException.
                If Me.AbbrNo.Equals(.AbbrNo) = False Then
                    Exit Function
                End If

                If (Me.Name.Equals(.Name)) = False Then
                    Exit Function
                End If

                If (Me.Furigana.Equals(.Furigana)) = False Then
                    Exit Function
                End If

                If (Me.Language.Equals(.Language)) = False Then
                    Exit Function
                End If

                If (Me.SearchKey.Equals(.SearchKey)) = False Then
                    Exit Function
                End If

                'True--> "True"
                If Me.WellUse.ToUpper().Equals(.WellUse.ToUpper()) = False Then
                    Exit Function
                End If

                If Me.EnableCommunicationSetting.Equals(.EnableCommunicationSetting) = False Then
                    Exit Function
                End If

                If Not Me.SendConfiguration.Equals(.SendConfiguration) Then
                    Exit Function
                End If

                If Not Me.FaxConfiguration.Equals(.FaxConfiguration) Then
                    Exit Function
                End If

                If Not Me.ReferLicence.Equals(.ReferLicence) Then
                    Exit Function
                End If

                ' EditFlag, OldAbbrNo and the two IsLinkedTo flags are not compared, so two
                ' entries that differ only in edit state are equal.
                If Not Me.AddressKind.Equals(.AddressKind) Then
                    Exit Function
                End If
            End With

            Return True

        End Function

        ''' <summary>
        ''' ƒL[•¶Žš—ñŽæ“¾ ’Ç‰Á“¯•ªC—L–¼‰»ˆ×•
        ''' </summary>
        ''' <returns>‚í‚è‚ðŠwK‚¹‚Ù </returns>
        ''' <remarks>
        ''' ‚±‚ÌŒã‚¤‚Ë‚é‚Ù‚Ç“¯ˆê«‚Ì’²•ªŒ©–ú
        ''' ç:SearchKeyòãÏSearchKey‚Ì“¯ˆê«‚Ì”»’èŒ„‚­¦
        ''' </remarks>

        Public Function GetKeyString() As String

            ' Joins Name, SearchKey and WellUse with CRLF and ends with the AddressInfo's own key
            ' string; for example, Name "A", SearchKey "B" and WellUse "False" give "A", CRLF,
            ' "B", CRLF, "False", CRLF, and then that key. AbbrNo and the fax settings play no
            ' part.
            Dim sb As New System.Text.StringBuilder

            sb.Append(Me.Name)
            sb.Append(vbCrLf)  '## change #057 2007.10.17
            sb.Append(Me.SearchKey)
            sb.Append(vbCrLf)  '## change #057 2007.10.17
            sb.Append(Me.WellUse)
            sb.Append(vbCrLf)  '## change #057 2007.10.17
            sb.Append(Me.SendConfiguration.AddressInfo.GetKeyString)
            Return sb.ToString

        End Function

#Region "Package"


        ''' <summary>
        ''' Runs once before the class is first used and fills the column names in the exact order
        ''' of the paths in GetPackageDataRecord; both lists hold 62 columns, and adding or moving a
        ''' column in one without the other shifts every later value under the wrong header.
        ''' </summary>
        Shared Sub New()

            ' The collection is shared by all instances, and only this constructor adds to it.
            m_PackageDataName = New StringCollection

            m_PackageDataName.Add("AbbrNo")
            m_PackageDataName.Add("Name")
            m_PackageDataName.Add("SearchKey")
            m_PackageDataName.Add("WellUse")
            m_PackageDataName.Add("SendMode")
            m_PackageDataName.Add("UseReferLicence")
            m_PackageDataName.Add("ReferPossibleLevel")
            m_PackageDataName.Add("ReferGroupNo")
            m_PackageDataName.Add("EMailTo")
            m_PackageDataName.Add("FTPUser")
            m_PackageDataName.Add("FTPPassword")
            m_PackageDataName.Add("FTPFolder")
            m_PackageDataName.Add("FTPAddress")
            m_PackageDataName.Add("FTPPortNo")
            m_PackageDataName.Add("FTPProxy")
            m_PackageDataName.Add("FTPAnonymous")
            m_PackageDataName.Add("FTPPassive")
            m_PackageDataName.Add("SMBHost")
            m_PackageDataName.Add("SMBUser")
            m_PackageDataName.Add("SMBPassword")
            m_PackageDataName.Add("SMBFolder")
            m_PackageDataName.Add("BoxName")
            m_PackageDataName.Add("BoxID")
            m_PackageDataName.Add("FaxPhoneNumber")
            m_PackageDataName.Add("IfaxTo")
            m_PackageDataName.Add("SipFaxPhoneNumber")   '  2007.12.25 ADD
            m_PackageDataName.Add("IPAddressFaxHost")   '  2007.12.25 ADD
            m_PackageDataName.Add("IPAddressFax PortNo")   '  2007.12.25 ADD
            m_PackageDataName.Add("SmimeData")
            m_PackageDataName.Add("FaxCapability")
            m_PackageDataName.Add("FaxCommLineAuto")
            m_PackageDataName.Add("FaxCommLineLine")
            m_PackageDataName.Add("FaxOverseas")
            m_PackageDataName.Add("FaxECM")
            m_PackageDataName.Add("FaxV34Modem")
            m_PackageDataName.Add("FaxCheck")
            m_PackageDataName.Add("NetworkFaxModel")
            m_PackageDataName.Add("IfaxCapability")
            m_PackageDataName.Add("Resol200_100")
            m_PackageDataName.Add("Resol200_200")
            m_PackageDataName.Add("Resol400_400")
            m_PackageDataName.Add("Resol600_600")
            m_PackageDataName.Add("FaxOriginalWidth1")
            m_PackageDataName.Add("FaxOriginalWidth2")
            m_PackageDataName.Add("FaxOriginalWidth3")
            m_PackageDataName.Add("Compression_Mh")
            m_PackageDataName.Add("Compression_Mr")
            m_PackageDataName.Add("Compression_Mmr")
            m_PackageDataName.Add("WebDavUser")
            m_PackageDataName.Add("WebDavPassword")
            m_PackageDataName.Add("WebDavFolder")
            m_PackageDataName.Add("WebDavAddress")
            m_PackageDataName.Add("WebDavPortNo")
            m_PackageDataName.Add("WebDavProxy")
            m_PackageDataName.Add("WebDavSsl")
            m_PackageDataName.Add("AddressKind")
            m_PackageDataName.Add("ImageType")
            m_PackageDataName.Add("IconID")
            m_PackageDataName.Add("Compression_JpegColor")
            m_PackageDataName.Add("Compression_JpegGray")
            '2016.10 ADD 81530 CHANGED Start
            m_PackageDataName.Add("Furigana")
            m_PackageDataName.Add("Language")
            '2016.10 ADD END

        End Sub


        ''' ------------------------------------------------------------------
        ''' <summary>
        ''' Abbr‚ÌCSVƒFƒbƒ_[ƒŒƒR[ƒh‚ðŽæ“¾‚·‚é
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' <para>
        ''' 2008.01.22
        ''' </para>
        ''' </history>
        ''' ------------------------------------------------------------------
        Public Shared Function GetPackageHeader() As String

            ' Joins the column names with tab characters and no trailing tab: every name but the
            ' last is followed by Chr(&H9), and then the last name is added alone. The shared
            ' constructor always fills the list, so Count - 1 is a valid index.
            Dim strPackageHeader As New System.Text.StringBuilder

            '. ƒtƒBƒ‹ƒhŒ(ƒŒ[ƒ_[ƒNƒŠƒbƒNŒË–ß‚·)
            For i As Integer = 0 To m_PackageDataName.Count - 2
                strPackageHeader.Append(m_PackageDataName(i) & Chr(&H9))
            Next

            strPackageHeader.Append(m_PackageDataName(m_PackageDataName.Count - 1))

            Return strPackageHeader.ToString

        End Function

        ''' <summary>
        ''' ‚Ù
        ''' </summary>
        ''' <returns>‰½‚à‚·‚é‚Ù‚Ç‚Ì‚ë‚¤‚­‚ä‚¤</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function GetSmimePackageHeader() As String

            '. ƒtƒBƒ‹ƒhŒ(ƒŒ[ƒ_[ƒNƒŠƒbƒNŒË–ß‚·)
            Return "AddressType" & Chr(&H9) & _
                    "AddressNo" & Chr(&H9) & _
                    "CertSize" & Chr(&H9) & _
                    "CertData"
        End Function

        ''' <summary>
        ''' ƒtƒHƒgƒf[ƒ^ƒwƒbƒ_[‚ðŽæ“¾‚·‚é
        ''' </summary>
        ''' <returns>‰½‚à‚·‚é‚Ù‚Ç‚Ì‚ë‚¤‚­‚ä‚¤</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function GetPhotoPackageHeader() As String

            '. ƒtƒBƒ‹ƒhŒ(ƒŒ[ƒ_[ƒNƒŠƒbƒNŒË–ß‚·)
            Return "AddressType" & Chr(&H9) & _
                    "AddressKind" & Chr(&H9) & _
                    "AddressNo" & Chr(&H9) & _
                    "PhotoSize" & Chr(&H9) & _
                    "PhotoData"
        End Function

        ''' <summary>
        ''' Abbr‚ÌSMimeƒf[ƒ^ƒŒƒR[ƒh•¶Žš—ñ‚ðŽæ“¾‚·‚é
        ''' </summary>
        ''' <returns>ƒf[ƒ^ƒŒƒR[ƒh</returns>
        ''' <remarks>
        ''' </remarks>
        Public Function GetSmimePackageDataRecord() As String

            '. ‚o‚iƒT[ƒCƒYŠi”[—pƒeƒ“ƒ|ƒ‰ƒŠEƒf[ƒ^
            Dim lngSize As Integer = 0
            ' Emits the four columns named by GetSmimePackageHeader, tab-separated: the literal
            ' "Abbr", AbbrNo, the byte size and the converted certificate text.
            Dim strData As String = SendConfiguration.AddressInfo.CertificationData
            If SendConfiguration.AddressInfo.CertificationData IsNot Nothing Then
                ' The certificate is hex text with two characters per byte, so a 512-character
                ' string gives 256; Convert.ToInt32 rounds the Double result to the nearest even
                ' number on a tie, so an odd length of 7 gives 4. When the data is Nothing, the
                ' size stays 0.
                lngSize = Convert.ToInt32(strData.Length / 2)
            End If

            '. ƒŒƒR[ƒhì¬
            Return "Abbr" & Chr(&H9) &
                    AbbrNo & Chr(&H9) &
                    lngSize & Chr(&H9) &
                    ConvertHexDataToMimeData(strData)
        End Function

        ''' <summary>
        ''' ƒtƒHƒgƒf[ƒ^ ((Abbr, AbbrNo“X)) ‚ðŽæ“¾‚·‚é
        ''' </summary>
        ''' <returns>ƒf[ƒ^ƒŒƒR[ƒh</returns>
        ''' <remarks>
        ''' </remarks>
        Public Function GetPhotoPackageDataRecord() As String

            '. ƒtƒHƒgƒTƒCƒYŠi”[—pƒeƒ“ƒ|ƒ‰ƒŠEƒf[ƒ^
            Dim lngSize As Integer = 0
            ' Same layout as the certificate record, plus an AddressKind column fixed to the
            ' literal "Public", matching the five columns of GetPhotoPackageHeader; the size comes
            ' from the hex photo text in the same way.
            Dim strData As String = SendConfiguration.AddressInfo.PhotoData
            If SendConfiguration.AddressInfo.PhotoData IsNot Nothing Then
                lngSize = Convert.ToInt32(strData.Length / 2)
            End If

            '. ƒŒƒR[ƒhì¬
            Return "Abbr" & Chr(&H9) &
                    "Public" & Chr(&H9) &
                    AbbrNo & Chr(&H9) &
                    lngSize & Chr(&H9) &
                    ConvertHexDataToMimeData(strData)
        End Function
        ''' ------------------------------------------------------------------
        ''' <summary>
        ''' Abbr‚ÌCSVƒf[ƒ^ƒŒƒR[ƒh‚ðŽæ“¾‚·‚é
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' <para>
        ''' 2008.01.22
        ''' 2011.06.06
        ''' </para>
        ''' </history>
        ''' ------------------------------------------------------------------
        Public Function GetPackageDataRecord() As String

            ' Builds one tab-separated data row whose columns line up with GetPackageHeader.
            Dim strDataRecord As New System.Text.StringBuilder

            ' Each entry is a dotted property path starting from this object, in the same order as
            ' the header names; for example, the fifth path reads
            ' SendConfiguration.AddressInfo.SendMode under the fifth header, SendMode.
            Dim strPathList() As String = { _
            "AbbrNo", _
            "Name", _
            "SearchKey", _
            "WellUse", _
            "SendConfiguration.AddressInfo.SendMode", _
            "ReferLicence.UseReferLicence", _
            "ReferLicence.ReferPossibleLevel", _
            "ReferLicence.ReferGroupNo", _
            "SendConfiguration.AddressInfo.EmailMode.ToInfo", _
            "SendConfiguration.AddressInfo.FtpServerMode.User", _
            "SendConfiguration.AddressInfo.FtpServerMode.Password", _
            "SendConfiguration.AddressInfo.FtpServerMode.Folder", _
            "SendConfiguration.AddressInfo.FtpServerMode.Address", _
            "SendConfiguration.AddressInfo.FtpServerMode.PortNo", _
            "SendConfiguration.AddressInfo.FtpServerMode.Proxy", _
            "SendConfiguration.AddressInfo.FtpServerMode.Anonymous", _
            "SendConfiguration.AddressInfo.FtpServerMode.Passive", _
            "SendConfiguration.AddressInfo.SmbMode.Host", _
            "SendConfiguration.AddressInfo.SmbMode.User", _
            "SendConfiguration.AddressInfo.SmbMode.Password", _
            "SendConfiguration.AddressInfo.SmbMode.Folder", _
            "SendConfiguration.AddressInfo.BoxMode.Name", _
            "SendConfiguration.AddressInfo.BoxMode.BoxID", _
            "SendConfiguration.AddressInfo.FaxMode.PhoneNumber", _
            "SendConfiguration.AddressInfo.IfaxMode.ToInfo", _
            "SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber", _
            "SendConfiguration.AddressInfo.IPAddressFaxMode.Host", _
            "SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo", _
            "SendConfiguration.AddressInfo.SmimeData", _
            "FaxConfiguration.FaxCommonMode.FaxCapability", _
            "FaxConfiguration.FaxCommonMode.CommLine.AutoInfo", _
            "FaxConfiguration.FaxCommonMode.CommLine.CommLine", _
            "FaxConfiguration.FaxCommonMode.Overseas", _
            "FaxConfiguration.FaxCommonMode.Ecm", _
            "FaxConfiguration.FaxCommonMode.V34Modem", _
            "FaxConfiguration.FaxCommonMode.Check", _
            "FaxConfiguration.NetworkFaxMode.Model", _
            "FaxConfiguration.IfaxMode.Capability.IfaxCapability", _
            "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100", _
            "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200", _
            "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400", _
            "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600", _
            "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth1", _
            "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth2", _
            "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth3", _
            "FaxConfiguration.IfaxMode.Capability.Compression.Mh", _
            "FaxConfiguration.IfaxMode.Capability.Compression.Mr", _
            "FaxConfiguration.IfaxMode.Capability.Compression.Mmr", _
            "SendConfiguration.AddressInfo.WebDavMode.User", _
            "SendConfiguration.AddressInfo.WebDavMode.Password", _
            "SendConfiguration.AddressInfo.WebDavMode.Folder", _
            "SendConfiguration.AddressInfo.WebDavMode.Address", _
            "SendConfiguration.AddressInfo.WebDavMode.PortNo", _
            "SendConfiguration.AddressInfo.WebDavMode.Proxy", _
            "SendConfiguration.AddressInfo.WebDavMode.Ssl", _
            "AddressKind", _
            "SendConfiguration.AddressInfo.ImageType", _
            "SendConfiguration.AddressInfo.IconID", _
            "FaxConfiguration.IfaxMode.Capability.Compression.JpegColor", _
            "FaxConfiguration.IfaxMode.Capability.Compression.JpegGray", _
            "Furigana", _
            "Language" _
            }


            ' Before the loop, AddressKind is overwritten with "Public", so the exported
            ' AddressKind column is always "Public" and this object keeps that value after the
            ' call.
            Dim i As Integer

            'Add 2011.06.06
            '“Z‹L†”‚̃tƒHƒ‹ƒ_-ƒtƒ@ƒCƒ‹”
            'Public\ƒtƒHƒ‹ƒ_-ƒtƒ@ƒCƒ‹”
            '‚Ì‹L“o‚ð‚µ‚È‚¢
            AddressKind = "Public"
            'Add End

            '. ƒtƒBƒ‹ƒhŒ(ƒŒ[ƒ_[ƒNƒŠƒbƒNŒË–ß‚·)
            For i = 0 To (strPathList.Length - 1)
                Dim CustomPath As String = strPathList(i)
                ' GetValueByPath looks up the path on Me, and its result is appended as the column
                ' text.
                strDataRecord.Append(GetValueByPath(Me, CustomPath))
                ' A tab follows every column except the last, so a 62-column row holds 61 tabs,
                ' the same as the header.
                If (i <> (strPathList.Length - 1)) Then
                    '. ƒ^ƒuƒLƒƒƒ‰ƒNƒ^
                    strDataRecord.Append(Chr(&H9))
                End If
            Next

            Return strDataRecord.ToString

        End Function

#End Region

        ''' ------------------------------------------------------------------
        ''' <summary>
        ''' ID‚Æ–¼Ìˆø‚«Œp‚®L‚Ý‚Ì‚½‚ß‚Ìˆ—
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' <para>
        ''' </para>
        ''' </history>
        ''' ------------------------------------------------------------------
        Public Sub SetDefault(ByVal _DoInit As Boolean)

            ' With _DoInit False, AbbrNo and EditFlag survive, so an entry can be emptied while
            ' keeping its number and edit state; with True it becomes a blank, unregistered entry.
            If _DoInit Then
                myAbbrNo = ""
                myEditFlag = EEditFlag.NotRegistered
            End If
            myName = ""
            myFurigana = String.Empty 'add 2016.10 Change 81530
            myLanguage = Language_Other ' add 2016.10 Change 81530
            ' SearchKey is set to Language_Other ("Other") here, while the constructor sets it to
            ' an empty string, so a defaulted entry and a new one differ in SearchKey and Equals
            ' treats them as unequal.
            mySearchKey = Language_Other
            myWellUse = False
            myEnableCommunicationSetting = ""

            'Ý’è‚ðƒNƒŠƒA
            mySendConfiguration.SetDefault()
            ' The nested objects are reset in place rather than replaced, so any outside reference
            ' to them also sees the defaults.
            myFaxConfiguration.SetDefault()

            'ŽQÆŒ ÝÝ’è ‰Šú‰»
            myReferLicence.SetDefault()

            ' OldAbbrNo is cleared through its property; the IsLinkedTo flags are left unchanged.
            myAddressKind = "Public"

            'Add 2010/10/22
            OldAbbrNo = ""
            'Add End

        End Sub

#End Region

#Region " Abbr –¯Ž©ƒvƒƒpƒeƒB "

        'Add 2010/10/22
        '. ŒöŠJÝÝ’èÂ”FÔ†
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property OldAbbrNo() As String
            Get
                ' Kept out of XML, and neither copied nor compared, so it exists only on the
                ' running object.
                Return myOldAbbrNo
            End Get
            Set(ByVal Value As String)
                myOldAbbrNo = Value
            End Set
        End Property
        'Add End

        ''. ƒŠƒXƒgŒöŠJ•\¦“p—ñ‹“Ô†
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property DispAbbrNo() As String
            Get
                ' Numeric values are left-padded with zeros to four characters, the same 4 as
                ' LENGTH_NUMBER: "7" becomes "0007", while "12345" stays unchanged because PadLeft
                ' never truncates. Non-numeric, empty or Nothing text gives an empty string.
                If IsNumeric(myAbbrNo) Then
                    Return myAbbrNo.PadLeft(4, "0")
                Else
                    Return ""
                End If
            End Get
        End Property

        ''. ‹ÖŽ~Šµ—p ‚̃J[ƒCƒwƒ“ˆ·‚¢‹zŽû
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsWellUse() As Boolean
            Get

                ' Nothing or an empty string reads as False; any other text is parsed by CType,
                ' which accepts "True" or "False" in any case or a number, and throws
                ' InvalidCastException on other text.
                If myWellUse Is Nothing OrElse "".Equals(myWellUse) Then
                    Return False
                Else
                    Return CType(myWellUse, Boolean)
                End If

            End Get
            Set(ByVal value As Boolean)
                ' The Boolean is implicitly converted, so this setter stores only "True" or
                ' "False".
                myWellUse = value
            End Set
        End Property

        ''' <summary>
        ''' “o˜^Ï‚݂ƔF‚ß‚ç‚ê‚é‚±‚Æ‚ð’Ê’m‚·‚é
        ''' </summary>
        ''' <returns>True:“o˜^Ï‚Ý/ False:–¢“o˜^</returns>
        ''' <remarks>
        ''' “Ï‹Ü”‚ª‰ðŒˆÏ‚Ý‚È‚ç‚Î“o˜^ÏÝ’è
        ''' </remarks>
        Public Function IsEntry() As Boolean
            ' Modified, Appended and Registered return True; any other flag, such as
            ' NotRegistered, Deleted or an error state, returns False.
            Select Case EditFlag
                Case EEditFlag.Modified, _
                     EEditFlag.Appended, _
                     EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        ''' <summary>
        ''' •ÏX‚ªÏ‚ñ‚Å‚é‚±‚Æ‚ð’Ê’m‚·‚é
        ''' </summary>
        ''' <returns>True:•ÏXÏ‚ÝÝ’è/ False:³í</returns>
        ''' <remarks>
        ''' ”Ï‹Ü”‚ª•ÏXÏ‚ÝA’Ç‰ÁÏAíœÏ‚È‚ç‚Î•ÏXÏ‚ÝÝ’è
        ''' </remarks>
        Public Function IsEdited() As Boolean
            ' Differs from IsEntry by counting Deleted and not Registered, so a Registered entry
            ' is entered but not edited, and a Deleted one is edited but not entered.
            Select Case EditFlag
                Case EEditFlag.Modified, _
                     EEditFlag.Appended, _
                     EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        ''' <summary>
        ''' ƒGƒ‰[‚Å‚ ‚é‚±‚Æ‚ð’Ê’m‚·‚é
        ''' </summary>
        ''' <returns>True:ƒGƒ‰[Ý’è/ False:³í</returns>
        ''' <remarks>
        ''' ”Ï‹Ü”‚ªƒGƒ‰[•t‚«‚È‚çƒGƒ‰[Ý’è
        ''' </remarks>
        Public Function IsError() As Boolean
            ' Only the two error flags return True, so an entry in error counts as neither entered
            ' nor edited.
            Select Case EditFlag
                Case EEditFlag.OnError, _
                     EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' “o˜^Ï‚Ý¨•ÏX‰Â”\‚©‚Ç‚¤‚©”»•Ê‚·‚é
        ''' </summary>
        ''' <returns>True:•ÏX‰Â”\/ False:•ÏX‚ÌˆÓŽ}‚È‚µ</returns>
        ''' <remarks>
        ''' </remarks>
        Public Function IsExist() As Boolean
            ' True for Modified, Appended, Registered, OnError or OnErrorDuplicate; Or evaluates
            ' both calls, which only read EditFlag. A Deleted entry gives False here even though
            ' IsEdited is True.
            Return IsEntry() Or IsError()
        End Function

        '--------------------------------------------------------------------------
        ' Œ‹‰ÊŒöŠJŽž‚ÌSendMode‚Ì•\¦§Œä—p
        '--------------------------------------------------------------------------
        Public Function IsSendModeTypeBox() As Boolean
            ' Groups the three box-type send modes; any other mode, including NotRegistered, gives
            ' False.
            Select Case WhatIsMySendMode()
                Case SendModeType.Box _
                    , SendModeType.BoxBody _
                    , SendModeType.BoxFiery
                    Return True

            End Select
            Return False
        End Function

        ''' <summary>
        ''' SendMode‚ª‰½‚©‚ð”»’è‚·‚é
        ''' </summary>
        ''' <returns>‚±‚ÌAbbr‚ÌSendMode</returns>
        ''' <remarks>
        ''' SendMode‚Ì•ÏX‚ÍA‚±‚±‚ÌŠÖ”‚ªŒø‚©‚È‚­‚È‚é
        ''' </remarks>
        Public Function WhatIsMySendMode() As SendModeType
            Dim ret As SendModeType

            ' Matches SendMode exactly and case-sensitively. An empty string maps to
            ' NotRegistered, and so does Nothing, which Visual Basic treats as equal to "". Any
            ' unlisted text, such as "email", leaves ret at the default value of SendModeType.
            Select Case mySendConfiguration.AddressInfo.SendMode
                Case "Email"        '. [E–‰î]	        email
                    ret = SendModeType.Email
                Case "Ftp"          '. [FTP]	        ftp
                    ret = SendModeType.Ftp
                Case "Smb"          '. [SMB]	        smb
                    ret = SendModeType.Smb
                Case "Fax"          '. [FAX]	        fax
                    ret = SendModeType.Fax
                Case "Box"          '. [•Û‘¶]	        box
                    ret = SendModeType.Box
                Case "Ifax"         '. [I-FAX]	        ifax
                    ret = SendModeType.Ifax
                Case "Abbr"         '. [“X]	        abbr
                    ret = SendModeType.Abbr
                Case "GroupAbbr"    '. [ƒOƒ‹[ƒvÔ†] GroupAbbr
                    ret = SendModeType.GroupAbbr
                Case "UniversalSend"
                    ret = SendModeType.UniversalSend
                Case "None"         '. ‚È‚µ         None
                    ret = SendModeType.None
                Case ""         '. Î‰Î±³∂≈÷–≤ð≤…Í“÷±Àž–µÃ±ÛÝª“¯ˆê«‚ö¶œD¦ “o˜^A•ÏX“Ç‚Ý1p §
                    ret = SendModeType.NotRegistered
                Case "BoxBody"  ' •ÛŠÇƒf[ƒ^ ’Ç‰Á 2011.12.14
                    ret = SendModeType.BoxBody
                Case "BoxFiery"  ' •ÛŠÇƒf[ƒ^ ’Ç‰Á 2012.06.05
                    ret = SendModeType.BoxFiery
                Case "SipFax"
                    ret = SendModeType.SipFax
                Case "IPAddressFax"
                    ret = SendModeType.IPAddressFax
                Case "WebDav"
                    ret = SendModeType.WebDav
            End Select

            Return ret
        End Function

        ''' <summary>
        ''' SendMode‚ª‰½‚©‚ð”»’è‚·‚é
        ''' </summary>
        ''' <returns>‚±‚ÌAbbr‚ÌSendMode</returns>
        ''' <remarks>
        ''' </remarks>
        Public Function WhatIsMySendGroup() As SendGroupType

            Dim ret As SendGroupType
            ' Only "Scan" and "Fax" map to their own values; Nothing, an empty string or any other
            ' text becomes DoNotCare.
            Select Case mySendConfiguration.SendGroup
                Case "Scan" '     “X‚Ì•ªŽí:ƒXƒLƒƒƒ“
                    ret = SendGroupType.Scan
                Case "Fax"  '    “X‚Ì•ªŽí:FAX
                    ret = SendGroupType.Fax
                Case Else '      “X‚Ì•ªŽí:‚»‚Ì‘¼

                    ret = SendGroupType.DoNotCare
            End Select

            Return ret
        End Function
        ''' <summary>
        ''' ƒXƒLƒƒƒ“ƒOƒ‹[ƒv‚Ì“X‚©‚É‚È‚èì‚é
        ''' </summary>
        ''' <returns>True:“X/ False ‚»‚Ì‘¼:‚»‚Ì‘¼</returns>
        ''' <remarks> 
        ''' Ší—Þ‚É‚©‚©‚í‚ç‚¸ƒOƒ‹[ƒvÚ×‚ÌEmail‚©SMB‚©FTP‚É“X‚É‘—‚é‚±‚Æ‚Í‚ ‚è‚¤‚é¦ °Ù½ÙÄÞ-3’³¼ÝÄëï±’¼‘Î‰žŠv¨
        ''' </remarks>
        Public Function IsSendGroupScan() As Boolean
            ' True only when WhatIsMySendGroup maps SendGroup to Scan; IsSendGroupFax below does
            ' the same for Fax, and a DoNotCare group makes both False.
            If WhatIsMySendGroup() = SendGroupType.Scan Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' FAXƒOƒ‹[ƒv‚Ì“X‚É‚È‚èì‚é
        ''' </summary>
        ''' <returns>True:“X/ False ‚»‚Ì‘¼:‚»‚Ì‘¼</returns>
        ''' <remarks>
        ''' </remarks>
        Public Function IsSendGroupFax() As Boolean
            If WhatIsMySendGroup() = SendGroupType.Fax Then
                Return True
            Else
                Return False
            End If
        End Function

#Region "Getter/Setter"

        ''' <summary>
        ''' True‚©False‚©
        ''' </summary>
        ''' <returns>True:False</returns>
        ''' <remarks>
        ''' </remarks>
        Public Function WhatIsMyTargetModel() As TargetModelType
            ' Maps the network fax model text exactly; for any other value, the function ends
            ' without a Return and yields the default value of TargetModelType.
            Select Case myFaxConfiguration.NetworkFaxMode.Model
                Case "Monochrome"
                    Return TargetModelType.Monochrome
                Case "Color"
                    Return TargetModelType.Color
            End Select
        End Function


        'Add Start
#Region "Attribute AddressKind of Address"
        '. ƒAƒhƒŒƒXŽí•Ê
        Private myAddressKind As String
        ''' <summary>
        ''' Serialized, copied and compared like the other fields; the constructor, SetDefault and
        ''' GetPackageDataRecord all set it to "Public".
        ''' </summary>
        Public Property AddressKind() As String
            Get
                Return myAddressKind
            End Get
            Set(ByVal value As String)
                myAddressKind = value
            End Set
        End Property
#End Region
        'Add End


#End Region

        ''' <summary>
        ''' Kept out of XML, and not copied, compared or reset by SetDefault; it starts False on
        ''' each new object.
        ''' </summary>
        Private m_IsLinkedToTsi As Boolean
        <System.Xml.Serialization.XmlIgnore()>
        Public Property IsLinkedToTsi() As Boolean
            Get
                Return m_IsLinkedToTsi
            End Get
            Set(ByVal value As Boolean)
                m_IsLinkedToTsi = value
            End Set
        End Property
        ''' <summary>
        ''' Handled like IsLinkedToTsi: kept out of XML, Copy, Equals and SetDefault, and False on a
        ''' new object.
        ''' </summary>
        Private m_IsLinkedToForward As Boolean
        <System.Xml.Serialization.XmlIgnore()>
        Public Property IsLinkedToForward() As Boolean
            Get
                Return m_IsLinkedToForward
            End Get
            Set(ByVal value As Boolean)
                m_IsLinkedToForward = value
            End Set
        End Property

#End Region

    End Class
End Namespace
