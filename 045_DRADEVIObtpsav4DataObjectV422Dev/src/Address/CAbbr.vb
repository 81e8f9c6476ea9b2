' Holds one abbreviation address entry: its number, name, search key, a frequently-used flag kept
' as a string, and the nested send, fax and licence configuration objects. It also serves XML
' serialization, deep copying, field-by-field comparison and tab-separated package export. The
' export has a shared header of column names built once by the shared constructor, plus one data
' record per entry whose 60 values are read by path in the same order. Separate header and record
' pairs cover the S/MIME certificate and the photo, each converting hex data for output. The edit
' state in EditFlag drives the IsEntry, IsEdited, IsError and IsExist checks, and the SendMode and
' SendGroup strings are mapped to enums for callers that branch on the transmission type.
Imports System.Xml.Serialization
Imports System.Text
Imports System.Collections.Specialized
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectUtility

Namespace Address

    ''' <summary>
    ''' XmlType gives the serialized type the name "Abbr". Members marked XmlIgnore below
    ''' (OldAbbrNo, DispAbbrNo, IsWellUse, IsLinkedToTsi, IsLinkedToForward) are left out, so only
    ''' the string WellUse carries the flag through XML.
    ''' </summary>
    <XmlType("Abbr")> Public Class CAbbr
        ''' <summary>
        ''' Private variable
        ''' </summary>
        ''' <remarks></remarks>
        Private myAbbrNo As String = ""
        Private myName As String = ""
        Private mySearchKey As String = ""
        ''' <summary>
        ''' The Boolean literal False is converted to its string form "False" on assignment, so the
        ''' field starts as "False", not as an empty string; IsWellUse reads it back with CBool.
        ''' </summary>
        Private myWellUse As String = False
        Private myEnableCommunicationSetting As String = ""
        Private mySendConfiguration As New Parameter.CSendConfiguration
        Private myFaxConfiguration As New Parameter.CFaxConfiguration
        ''' <summary>
        ''' A new or reset entry starts as NotRegistered, which IsEntry, IsEdited and IsError all
        ''' treat as false.
        ''' </summary>
        Private myEditFlag As EEditFlag = EEditFlag.NotRegistered
        Private myReferLicence As New Parameter.CReferLicence
        ''' <summary>
        ''' Every path that resets or exports the main record writes "Public" here: the initializer,
        ''' SetDefault and GetPackageDataRecord.
        ''' </summary>
        Private myAddressKind As String = "Public"
        ''' <summary>
        ''' Only SetDefault and the property below write this field inside this class. Copy and
        ''' Equals ignore it, and it is excluded from XML.
        ''' </summary>
        Private myOldAbbrNo As String = ""

        ''' <summary>
        ''' Prepare package file
        ''' </summary>
        ''' <remarks></remarks>
        Private Shared m_PackageDataName As StringCollection

        ''' <summary>
        ''' Constants available
        ''' </summary>
        ''' <remarks></remarks>
        Public Const LENGTH_NUMBER As Integer = 4

        ''' <summary>
        ''' Stored exactly as given, with no padding or check. DispAbbrNo produces the zero-padded
        ''' display form from this value.
        ''' </summary>
        Public Property AbbrNo() As String
            Get
                Return myAbbrNo
            End Get
            Set(ByVal Value As String)
                myAbbrNo = Value
            End Set
        End Property

        '2007.09.21
        '-------------------------------------------------------------------------
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property
        '-------------------------------------------------------------------------

        Public Property SearchKey() As String
            Get
                Return mySearchKey
            End Get
            Set(ByVal Value As String)
                mySearchKey = Value
            End Set
        End Property

        ''' <summary>
        ''' Kept as a string so values such as "True", "False", "1" or "0" survive round trips.
        ''' Equals compares it case-insensitively, and IsWellUse interprets it.
        ''' </summary>
        Public Property WellUse() As String
            Get
                Return myWellUse
            End Get
            Set(ByVal Value As String)
                myWellUse = Value
            End Set
        End Property

        Public Property EnableCommunicationSetting() As String
            Get
                Return myEnableCommunicationSetting
            End Get
            Set(ByVal Value As String)
                myEnableCommunicationSetting = Value
            End Set
        End Property

        Public Property SendConfiguration() As Parameter.CSendConfiguration
            Get
                Return mySendConfiguration
            End Get
            Set(ByVal Value As Parameter.CSendConfiguration)
                mySendConfiguration = Value
            End Set
        End Property

        Public Property FaxConfiguration() As Parameter.CFaxConfiguration
            Get
                Return myFaxConfiguration
            End Get
            Set(ByVal Value As Parameter.CFaxConfiguration)
                myFaxConfiguration = Value
            End Set
        End Property

        ''' <summary>
        ''' Drives the state checks further down. Copy carries it over, but Equals does not compare
        ''' it, so two entries that differ only in edit state still count as equal.
        ''' </summary>
        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        Public Property ReferLicence() As Parameter.CReferLicence
            Get
                Return myReferLicence
            End Get
            Set(ByVal Value As Parameter.CReferLicence)
                myReferLicence = Value
            End Set
        End Property

        ''' <summary>
        ''' Object copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Copy() As CAbbr
            ' Builds a new instance and copies each value. The three configuration objects go
            ' through their own Copy, so the clone does not share them with this entry. OldAbbrNo,
            ' IsLinkedToTsi and IsLinkedToForward are not assigned, so the clone keeps their
            ' defaults ("" and False).
            Dim objInfo As New CAbbr
            With objInfo
                .AbbrNo = AbbrNo
                .EditFlag = EditFlag
                .Name = Name                                            '2007.09.21
                .SearchKey = SearchKey
                .WellUse = WellUse
                .EnableCommunicationSetting = EnableCommunicationSetting
                .SendConfiguration = SendConfiguration.Copy
                .FaxConfiguration = FaxConfiguration.Copy
                .ReferLicence = ReferLicence.Copy
                .AddressKind = AddressKind
            End With
            Copy = objInfo
        End Function

        ''' <summary>
        ''' Confirmed object agreement
        ''' </summary>
        ''' <param name="objInfo">Comparison object</param>
        ''' <returns>[True]All the same/[False]Different</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CAbbr) As Boolean
            '---------------------------------------------------------------------
            'WellUse configuration,'false' not '1'
            'If Set '0'then the screen displays non-general purpose
            '---------------------------------------------------------------------
            Dim objNewInfo As CAbbr
            ' Compares fields in order and returns False at the first mismatch. The nested
            ' configuration objects are compared through their own Equals. EditFlag, OldAbbrNo and
            ' the two IsLinked flags are not part of the comparison.
            objNewInfo = objInfo
            With objNewInfo
                If AbbrNo.Equals(.AbbrNo) = False Then Return False         '2007.09.21
                If Name.Equals(.Name) = False Then Return False             '2007.09.21
                If SearchKey.Equals(.SearchKey) = False Then Return False
                ' Both sides are upper-cased before comparing, so "true" and "True" match. "1" and
                ' "True" still differ, even though IsWellUse reads both as True.
                If (WellUse.ToUpper.Equals(.WellUse.ToUpper) = False) Then Return False       '2008.06.10  2008.06.19
                If EnableCommunicationSetting.Equals(.EnableCommunicationSetting) = False Then Return False
                If SendConfiguration.Equals(.SendConfiguration) = False Then Return False
                If FaxConfiguration.Equals(.FaxConfiguration) = False Then Return False
                If ReferLicence.Equals(.ReferLicence) = False Then Return False
                If AddressKind.Equals(.AddressKind) = False Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' GetAbbrKey information character string
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetKeyString() As String
            ' Joins Name, SearchKey, WellUse and the address info's own key string, with a CRLF
            ' between each. Because none of these values is escaped, a name containing CRLF would
            ' shift the later parts.
            Dim strBuilder As New StringBuilder
            strBuilder.Append(Me.Name)
            strBuilder.Append(vbCrLf)
            strBuilder.Append(Me.SearchKey)
            strBuilder.Append(vbCrLf)
            strBuilder.Append(Me.WellUse)
            strBuilder.Append(vbCrLf)
            strBuilder.Append(Me.SendConfiguration.AddressInfo.GetKeyString)
            Return strBuilder.ToString
        End Function


#Region "Handle package file"
        ''' <summary>
        ''' Shared constructors
        ''' </summary>
        ''' <remarks></remarks>
        Shared Sub New()
            ' Runs once, before any shared member such as GetPackageHeader is first used. The
            ' order of these 60 names is the header's column order, and it must stay aligned
            ' position by position with strAryElement in GetPackageDataRecord. Adding a column
            ' means adding it to both lists at the same index.
            m_PackageDataName = New StringCollection
            '----------------------------------------------------------------------------
            'AssignmentpackageThe name of the document in its entirety
            '----------------------------------------------------------------------------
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
            m_PackageDataName.Add("SipFaxPhoneNumber")
            m_PackageDataName.Add("IPAddressFaxHost")
            m_PackageDataName.Add("IPAddressFax PortNo")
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
            m_PackageDataName.Add("WebDavUser")                                                     'WebDav add start 20110927
            m_PackageDataName.Add("WebDavPassword")
            m_PackageDataName.Add("WebDavFolder")
            m_PackageDataName.Add("WebDavAddress")
            m_PackageDataName.Add("WebDavPortNo")
            m_PackageDataName.Add("WebDavProxy")
            m_PackageDataName.Add("WebDavSsl")
            m_PackageDataName.Add("AddressKind")                                                    'WebDav add end 20110927
            m_PackageDataName.Add("ImageType")                                                      'ImageType add2 start 20140305
            m_PackageDataName.Add("IconID")                                                         'IconID add start 20110927 
            m_PackageDataName.Add("Compression_JpegColor")                                          'Jpeg add start 20130128
            m_PackageDataName.Add("Compression_JpegGray")                                           'Jpeg add end 20130128
        End Sub

        Public Shared Function GetPackageHeader() As String
            Dim strHeader As New StringBuilder
            ' Appends every name but the last with a trailing tab. The last is added after the
            ' loop, so the header has no tab at the end. With 60 names, i runs from 0 to 58.
            For i As Integer = 0 To m_PackageDataName.Count - 2
                strHeader.Append(m_PackageDataName.Item(i) + vbTab)
            Next

            ' The list is never empty, because the shared constructor always fills it, so Count -
            ' 1 is a valid index.
            strHeader.Append(m_PackageDataName.Item(m_PackageDataName.Count - 1))
            Return strHeader.ToString
        End Function

        ''' <summary>
        ''' The four columns match, in order, the values written by GetSmimePackageDataRecord.
        ''' </summary>
        Public Shared Function GetSmimePackageHeader() As String
            Return "AddressType" & vbTab & _
                    "AddressNo" & vbTab & _
                    "CertSize" & vbTab & _
                    "CertData"
        End Function

        Public Shared Function GetPhotoPackageHeader() As String
            Return "AddressType" & vbTab & _
                    "AddressKind" & vbTab & _
                    "AddressNo" & vbTab & _
                    "PhotoSize" & vbTab & _
                    "PhotoData"
        End Function

        ''' <summary>
        ''' Produces one row for the S/MIME header: the literal "Abbr", AbbrNo, the certificate size
        ''' and the certificate converted from hex by CDataUtility.ConvertHexDataToMimeData.
        ''' </summary>
        Public Function GetSmimePackageDataRecord() As String
            Dim certSize As Integer = 0
            Dim certData As String
            certData = SendConfiguration.AddressInfo.CertificationData

            ' The size is the hex string length halved and then rounded by Convert.ToInt32, which
            ' rounds halves to even. For example, 10 hex characters give 5, and 7 give 3.5, which
            ' rounds to 4. When the data is Nothing the size stays 0, and Nothing is passed on to
            ' the converter.
            If Not SendConfiguration.AddressInfo.CertificationData Is Nothing Then _
                certSize = Convert.ToInt32(certData.Length / 2)

            Return "Abbr" & vbTab & _
                    AbbrNo & vbTab & _
                    certSize & vbTab & _
                    CDataUtility.ConvertHexDataToMimeData(certData)

        End Function

        ''' <summary>
        ''' Same layout as the S/MIME record, with an extra AddressKind column to match
        ''' GetPhotoPackageHeader. The size comes from the same halve-and-round rule applied to the
        ''' hex photo data.
        ''' </summary>
        Public Function GetPhotoPackageDataRecord() As String
            Dim photoSize As Integer = 0
            Dim photoData As String
            photoData = SendConfiguration.AddressInfo.PhotoData

            If Not SendConfiguration.AddressInfo.PhotoData Is Nothing Then _
                photoSize = Convert.ToInt32(photoData.Length / 2)

            ' The kind column is the literal "Public" rather than the AddressKind property, so
            ' this record never reflects another value held in the object.
            Return "Abbr" & vbTab & _
                    "Public" & vbTab & _
                    AbbrNo & vbTab & _
                    photoSize & vbTab & _
                    CDataUtility.ConvertHexDataToMimeData(photoData)

        End Function

        ''' <summary>
        ''' Get Hit type
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetPackageDataRecord() As String
            ' Each entry below is a member path relative to this object. Its position must match
            ' the column name at the same index in m_PackageDataName, and both lists hold 60
            ' entries.
            Dim strElement As New StringBuilder
            'AssignmentListArray to collection
            Dim strAryElement() As String = {"AbbrNo" _
                                            , "Name" _
                                            , "SearchKey" _
                                            , "WellUse" _
                                            , "SendConfiguration.AddressInfo.SendMode" _
                                            , "ReferLicence.UseReferLicence" _
                                            , "ReferLicence.ReferPossibleLevel" _
                                            , "ReferLicence.ReferGroupNo" _
                                            , "SendConfiguration.AddressInfo.EmailMode.ToInfo" _
                                            , "SendConfiguration.AddressInfo.FtpServerMode.User" _
                                            , "SendConfiguration.AddressInfo.FtpServerMode.Password" _
                                            , "SendConfiguration.AddressInfo.FtpServerMode.Folder" _
                                            , "SendConfiguration.AddressInfo.FtpServerMode.Address" _
                                            , "SendConfiguration.AddressInfo.FtpServerMode.PortNo" _
                                            , "SendConfiguration.AddressInfo.FtpServerMode.Proxy" _
                                            , "SendConfiguration.AddressInfo.FtpServerMode.Anonymous" _
                                            , "SendConfiguration.AddressInfo.FtpServerMode.Passive" _
                                            , "SendConfiguration.AddressInfo.SmbMode.Host" _
                                            , "SendConfiguration.AddressInfo.SmbMode.User" _
                                            , "SendConfiguration.AddressInfo.SmbMode.Password" _
                                            , "SendConfiguration.AddressInfo.SmbMode.Folder" _
                                            , "SendConfiguration.AddressInfo.BoxMode.Name" _
                                            , "SendConfiguration.AddressInfo.BoxMode.BoxID" _
                                            , "SendConfiguration.AddressInfo.FaxMode.PhoneNumber" _
                                            , "SendConfiguration.AddressInfo.IfaxMode.ToInfo" _
                                            , "SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber" _
                                            , "SendConfiguration.AddressInfo.IPAddressFaxMode.Host" _
                                            , "SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo" _
                                            , "SendConfiguration.AddressInfo.SmimeData" _
                                            , "FaxConfiguration.FaxCommonMode.FaxCapability" _
                                            , "FaxConfiguration.FaxCommonMode.CommLine.AutoInfo" _
                                            , "FaxConfiguration.FaxCommonMode.CommLine.CommLine" _
                                            , "FaxConfiguration.FaxCommonMode.Overseas" _
                                            , "FaxConfiguration.FaxCommonMode.Ecm" _
                                            , "FaxConfiguration.FaxCommonMode.V34Modem" _
                                            , "FaxConfiguration.FaxCommonMode.Check" _
                                            , "FaxConfiguration.NetworkFaxMode.Model" _
                                            , "FaxConfiguration.IfaxMode.Capability.IfaxCapability" _
                                            , "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100" _
                                            , "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200" _
                                            , "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400" _
                                            , "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600" _
                                            , "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth1" _
                                            , "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth2" _
                                            , "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth3" _
                                            , "FaxConfiguration.IfaxMode.Capability.Compression.Mh" _
                                            , "FaxConfiguration.IfaxMode.Capability.Compression.Mr" _
                                            , "FaxConfiguration.IfaxMode.Capability.Compression.Mmr" _
                                            , "SendConfiguration.AddressInfo.WebDavMode.User" _
                                            , "SendConfiguration.AddressInfo.WebDavMode.Password" _
                                            , "SendConfiguration.AddressInfo.WebDavMode.Folder" _
                                            , "SendConfiguration.AddressInfo.WebDavMode.Address" _
                                            , "SendConfiguration.AddressInfo.WebDavMode.PortNo" _
                                            , "SendConfiguration.AddressInfo.WebDavMode.Proxy" _
                                            , "SendConfiguration.AddressInfo.WebDavMode.Ssl" _
                                            , "AddressKind" _
                                            , "SendConfiguration.AddressInfo.ImageType" _
                                            , "SendConfiguration.AddressInfo.IconID" _
                                            , "FaxConfiguration.IfaxMode.Capability.Compression.JpegColor" _
                                            , "FaxConfiguration.IfaxMode.Capability.Compression.JpegGray"}

            ' Forces AddressKind to "Public" on the object itself before reading it by path. This
            ' changes the instance's state as a side effect of exporting.
            AddressKind = "Public"
            '-----------------------------------------------------------------------------
            For i As Integer = 0 To strAryElement.Length - 1
                Dim strColumnName As String = strAryElement.GetValue(i)
                ' Each path and this instance are handed to CDataUtility.GetValueByPath, and the
                ' result is appended as the next column.
                strElement.Append(CDataUtility.GetValueByPath(Me, strColumnName))
                ' Tabs go between values only, so the record, like the header, has no trailing
                ' tab.
                If i <> strAryElement.Length - 1 Then _
                    strElement.Append(vbTab)
            Next

            GetPackageDataRecord = strElement.ToString
        End Function

#End Region
        ''' <summary>
        ''' Init data
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            'Ventilation clear judgment
            If _DoInit = True Then
                ' Only when _DoInit is True are the number and edit state cleared. With False, the
                ' entry keeps its identity and EditFlag while every other value goes back to its
                ' default.
                myAbbrNo = ""
                myEditFlag = EEditFlag.NotRegistered
            End If
            'initialization
            myName = ""
            mySearchKey = "Other"
            ' As in the field initializer, False is stored as the string "False".
            myWellUse = False
            myEnableCommunicationSetting = ""
            ' The existing nested objects are reset in place rather than replaced, so any other
            ' holder of these same instances sees the reset too.
            mySendConfiguration.SetDefault()
            myFaxConfiguration.SetDefault()
            myReferLicence.SetDefault()
            'Database Abbr table does not have the KeyHot column
            myAddressKind = "Public"
            OldAbbrNo = ""
        End Sub

        ''' <summary>
        ''' OldAbbrNo property
        ''' </summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property OldAbbrNo() As String
            Get
                Return myOldAbbrNo
            End Get
            Set(ByVal Value As String)
                myOldAbbrNo = Value
            End Set
        End Property

        ''' <summary>
        ''' Abbreviation number display property
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public ReadOnly Property DispAbbrNo() As String
            Get
                ' Pads numeric numbers to LENGTH_NUMBER digits with leading zeros, so "12" becomes
                ' "0012". PadLeft never truncates, so "12345" stays as it is. An empty or
                ' non-numeric value, such as "" or "A1", yields "".
                If IsNumeric(myAbbrNo) = True Then
                    DispAbbrNo = myAbbrNo.PadLeft(LENGTH_NUMBER, "0"c)
                Else
                    DispAbbrNo = ""
                End If
            End Get
        End Property

        ''' <summary>
        ''' Decide registered abbreviation
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsWellUse() As Boolean
            Get
                '----------------------------------------------------------------------
                'WellUse configuration,'false' not '1'
                'If Set '0'then the screen displays non-general purpose
                '----------------------------------------------------------------------
                If myWellUse Is Nothing OrElse "".Equals(myWellUse) Then
                    IsWellUse = False
                Else
                    ' Nothing and "" are handled above as False. Otherwise CBool parses "True" or
                    ' "False" in any case, and numeric text such as "1" (True) or "0" (False). Any
                    ' other text raises an InvalidCastException.
                    IsWellUse = CBool(myWellUse)
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' CStr of a Boolean writes "True" or "False", so setting through this property
                ' always stores the word form, never "1" or "0".
                myWellUse = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' Determine the target object editing line can
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEntry() As Boolean
            '-----------------------------------------------------------------
            'EditFlagDetermine editing is not permitted
            '-----------------------------------------------------------------
            Select Case EditFlag
                ' Live entries are those that are Modified, Appended or Registered. Deleted,
                ' NotRegistered, the error states and any other flag all fall to False.
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Registered
                    Return True
                Case EEditFlag.Deleted
                    Return False
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Determine whether the object by editing
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            '-----------------------------------------------------------------
            'EditFlagDetermine editing is not permitted
            '=>The enrolled editors will change to NotRegistered editing
            '-----------------------------------------------------------------
            Select Case Me.EditFlag
                ' Only pending changes count here, so Registered (unchanged) and NotRegistered
                ' entries return False, while Deleted returns True.
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Determine if the object error
        ''' </summary>
        ''' <returns>[True]error</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            Select Case Me.EditFlag
                ' Both the plain error state and the duplicate error state count as errors.
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Determine whether there registration of object
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsExist() As Boolean
            ' True for a live entry or an entry in error. The non-short-circuit Or calls both
            ' checks, which read only EditFlag.
            IsExist = Me.IsEntry Or Me.IsError
        End Function

        ''' <summary>
        ''' Determine whether Box
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsSendModeTypeBox() As Boolean

            ' Depends on WhatIsMySendMode, so the Box, BoxBody and BoxFiery strings in SendMode
            ' are what make this True.
            Select Case WhatIsMySendMode()
                Case SendModeType.Box, SendModeType.BoxBody, SendModeType.BoxFiery
                    Return True
                Case Else
                    Return False
            End Select

        End Function

        ''' <summary>
        ''' Getting the current type of transmission(Common/Scan/Fax)
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WhatIsMySendMode() As SendModeType

            Dim typWork As SendModeType
            Dim strMode As String
            'Send mode
            strMode = mySendConfiguration.AddressInfo.SendMode

            ' Matching is exact and case-sensitive, so "email" matches nothing. A value matching
            ' no case leaves typWork at the enum's zero value.
            Select Case strMode
                Case "Email"
                    typWork = SendModeType.Email
                Case "Ftp"
                    typWork = SendModeType.Ftp
                Case "Smb"
                    typWork = SendModeType.Smb
                Case "Fax"
                    typWork = SendModeType.Fax
                Case "Box"
                    typWork = SendModeType.Box
                Case "Ifax"
                    typWork = SendModeType.Ifax
                Case "Abbr"
                    typWork = SendModeType.Abbr
                Case "GroupAbbr"
                    typWork = SendModeType.GroupAbbr
                Case "UniversalSend"
                    typWork = SendModeType.UniversalSend
                Case "None"
                    typWork = SendModeType.None
                ' VB string comparison treats Nothing as equal to "", so a SendMode of Nothing
                ' also lands here as NotRegistered.
                Case ""
                    typWork = SendModeType.NotRegistered
                Case "BoxBody"
                    typWork = SendModeType.BoxBody
                Case "BoxFiery"
                    typWork = SendModeType.BoxFiery
                Case "SipFax"
                    typWork = SendModeType.SipFax
                Case "IPAddressFax" 'upd 20100714
                    typWork = SendModeType.IPAddressFax 'upd 20100714
                Case "WebDav"
                    typWork = SendModeType.WebDav
            End Select

            WhatIsMySendMode = typWork
        End Function

        ''' <summary>
        ''' Getting the general type of(Common/Scan/Fax)
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WhatIsMySendGroup() As SendGroupType

            Dim strGroup As String
            'Send mode
            strGroup = mySendConfiguration.SendGroup

            ' Exact, case-sensitive match. Nothing, "" and any other text all map to DoNotCare,
            ' which makes both IsSendGroupScan and IsSendGroupFax return False.
            Select Case strGroup
                Case "Scan"
                    WhatIsMySendGroup = SendGroupType.Scan
                Case "Fax"
                    WhatIsMySendGroup = SendGroupType.Fax
                Case Else
                    WhatIsMySendGroup = SendGroupType.DoNotCare
            End Select

        End Function

        ''' <summary>
        ''' Determine whether Scan
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function IsSendGroupScan() As Boolean
            If WhatIsMySendGroup() = SendGroupType.Scan Then
                IsSendGroupScan = True
            Else
                IsSendGroupScan = False
            End If
        End Function

        ''' <summary>
        ''' Determine whether Fax
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function IsSendGroupFax() As Boolean
            If WhatIsMySendGroup() = SendGroupType.Fax Then
                IsSendGroupFax = True
            Else
                IsSendGroupFax = False
            End If
        End Function

        ''' <summary>
        ''' Decide registered objects of the target model
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WhatIsMyTargetModel() As TargetModelType

            Dim strTargetModel As String
            'fax model
            strTargetModel = myFaxConfiguration.NetworkFaxMode.Model

            ' Any model other than exactly "Monochrome" or "Color" leaves the return value at the
            ' enum's zero value.
            Select Case strTargetModel
                Case "Monochrome"
                    WhatIsMyTargetModel = TargetModelType.Monochrome
                Case "Color"
                    WhatIsMyTargetModel = TargetModelType.Color
            End Select

        End Function

        ''' <summary>
        ''' Address type properties
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AddressKind() As String
            Get
                AddressKind = myAddressKind
            End Get
            Set(ByVal Value As String)
                myAddressKind = Value
            End Set
        End Property

        ''' <summary>
        ''' Auto-implemented and excluded from XML, starting as False. Copy and Equals do not touch
        ''' either of these two flags.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsLinkedToTsi() As Boolean

        <XmlIgnore()> _
        Public Property IsLinkedToForward() As Boolean

    End Class

End Namespace
