' Holds one address-book entry: its number, name, search key, frequently-used flag, send, fax and
' refer-licence configurations, and an edit flag that tracks its registration state. XmlSerializer
' writes the entry under the type name Abbr, and the display and bookkeeping members are kept out
' with XmlIgnore. For package export, a shared list of header names and a per-call list of dotted
' property paths line up position by position, so GetPackageHeader and GetPackageDataRecord give
' matching tab-separated lines. The S/MIME and photo header and record pairs follow the same
' pattern for certificate and photo data. The state predicates and the WhatIs functions turn the
' edit flag and stored strings into booleans and enum values for callers.
Namespace Address
''' <summary>
''' The XmlType attribute makes XmlSerializer read and write this class under the element type name
''' Abbr, so the serialized form does not follow the class name.
''' </summary>
<System.Xml.Serialization.XmlType("Abbr")> _
Public Class CAbbr
#Region " Private And Public Members "


    ''' <summary>
    ''' The address number is kept as text. DispAbbrNo zero-pads it for display, and it is written
    ''' raw into all three kinds of package record.
    ''' </summary>
    Private myAbbrNo As String = ""
    ''' <summary>
    ''' アドレス番号
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property AbbrNo() As String
        Get
            Return myAbbrNo
        End Get
        Set(ByVal Value As String)
            Me.myAbbrNo = Value
        End Set
    End Property

    ''' <summary>
    ''' The name is the first line of GetKeyString and the second package column. SetDefault clears
    ''' it to empty.
    ''' </summary>
    Private myName As String = ""
    ''' <summary>
    ''' 名前
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Name() As String
        Get
            Return myName
        End Get
        Set(ByVal Value As String)
            Me.myName = Value
        End Set
    End Property

    ''' <summary>
    ''' A new instance starts with an empty search key, but SetDefault sets it to Other, so a fresh
    ''' entry and a reset entry differ here.
    ''' </summary>
    Private mySearchKey As String = ""
    ''' <summary>
    ''' 検索キー
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property SearchKey() As String
        Get
            Return mySearchKey
        End Get
        Set(ByVal Value As String)
            Me.mySearchKey = Value
        End Set
    End Property

    ''' <summary>
    ''' This starts as the text Visual Basic gives when converting False to a string, "False".
    ''' IsWellUse converts it to and from Boolean, and Equals compares it ignoring case.
    ''' </summary>
    Private myWellUse As String = CType(False, String)
    ''' <summary>
    ''' よく使う宛先指定
    ''' </summary>
    ''' <value>true or false</value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property WellUse() As String
        Get
            Return myWellUse
        End Get
        Set(ByVal Value As String)
            Me.myWellUse = Value
        End Set
    End Property

    ''' <summary>
    ''' This value is copied by Copy and compared by Equals. It is not part of GetKeyString or of
    ''' any package record.
    ''' </summary>
    Private myEnableCommunicationSetting As String = ""
    ''' <summary>
    ''' 通信設定 有り・無し
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property EnableCommunicationSetting() As String
        Get
            Return myEnableCommunicationSetting
        End Get
        Set(ByVal Value As String)
            Me.myEnableCommunicationSetting = Value
        End Set
    End Property

    ''' <summary>
    ''' The send configuration is created with the instance. GetKeyString, the package records,
    ''' WhatIsMySendMode and WhatIsMySendGroup all read through it and its AddressInfo without
    ''' checking for Nothing.
    ''' </summary>
    Private mySendConfiguration As New Parameter.CSendConfiguration
    ''' <summary>
    ''' 送り先通信使用のコンフィグレーション
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property SendConfiguration() As Parameter.CSendConfiguration
        Get
            Return mySendConfiguration
        End Get
        Set(ByVal Value As Parameter.CSendConfiguration)
            Me.mySendConfiguration = Value
        End Set
    End Property

    ''' <summary>
    ''' WhatIsMyTargetModel reads the network-fax model from this object, and the fax columns of
    ''' GetPackageDataRecord are read from its nested modes.
    ''' </summary>
    Private myFaxConfiguration As New Parameter.CFaxConfiguration
    ''' <summary>
    ''' FAX用コンフィグレーション
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property FaxConfiguration() As Parameter.CFaxConfiguration
        Get
            Return myFaxConfiguration
        End Get
        Set(ByVal Value As Parameter.CFaxConfiguration)
            Me.myFaxConfiguration = Value
        End Set
    End Property

    ''' <summary>
    ''' The edit flag starts as NotRegistered, which IsEntry, IsEdited, IsError and IsExist all
    ''' treat as False. SetDefault resets it only when _DoInit is True.
    ''' </summary>
    Private myEditFlag As Common.CEnumDefine.EEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
    ''' <summary>
    ''' 編集フラグ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>
    ''' 
    ''' </remarks>
    Public Property EditFlag() As Common.CEnumDefine.EEditFlag
        Get
            Return myEditFlag
        End Get
        Set(ByVal Value As Common.CEnumDefine.EEditFlag)
            Me.myEditFlag = Value
        End Set
    End Property

    ''' <summary>
    ''' Supplies the three refer-licence package columns, UseReferLicence, ReferPossibleLevel and
    ''' ReferGroupNo, through their dotted paths.
    ''' </summary>
    Private myReferLicence As New Parameter.CReferLicence
    ''' <summary>
    ''' 他者参照制限のコンフィグレーション
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>
    ''' 
    ''' </remarks>
    Public Property ReferLicence() As Parameter.CReferLicence
        Get
            Return myReferLicence
        End Get
        Set(ByVal Value As Parameter.CReferLicence)
            Me.myReferLicence = Value
        End Set
    End Property

    ''' <summary>
    ''' The constructor does nothing, so every starting value comes from the field initialisers.
    ''' Those are not the same as the values SetDefault assigns, for example the search key.
    ''' </summary>
    Public Sub New()

    End Sub
    ''' <summary>
    ''' Copy
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CAbbr
        ' Builds a new entry field by field. OldAbbrNo, IsLinkedToTsi and IsLinkedToForward are
        ' not carried over, so the copy holds "", False and False for them whatever this entry
        ' holds.
        Dim Abbr As New CAbbr
        With Abbr
            .AbbrNo = Me.AbbrNo
            .EditFlag = Me.EditFlag
            .Name = Me.Name
            .SearchKey = Me.SearchKey
            .WellUse = Me.WellUse
            .EnableCommunicationSetting = Me.EnableCommunicationSetting
            ' The three nested configurations are duplicated through their own Copy methods rather
            ' than by assigning this entry's references.
            .SendConfiguration = Me.SendConfiguration.Copy()   'Abbr.SendConfigurationは各機種ごとに中身が異なる key情報と、それ以外（中身全部 key+not key)
            .FaxConfiguration = Me.FaxConfiguration.Copy
            .ReferLicence = Me.ReferLicence.Copy
            .AddressKind = Me.AddressKind
        End With

        Return Abbr

    End Function
    ''' <summary>
    ''' 全く同じかどうか
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CAbbr) As Boolean
        ' Compares fields in order and returns False at the first difference. EditFlag, OldAbbrNo
        ' and the two link flags are not compared, so entries differing only in registration state
        ' count as equal. objInfo and each compared string must be non-Nothing, because every
        ' check calls a method on them.
        With objInfo
            If Not Me.AbbrNo.Equals(.AbbrNo) Then
                Return False
            End If
            If Not Me.Name.Equals(.Name) Then
                Return False
            End If
            If Not Me.SearchKey.Equals(.SearchKey) Then
                Return False
            End If
            ' Both sides are upper-cased first, so "True" and "TRUE" match. Every other string
            ' field is compared exactly.
            If Not Me.WellUse.ToUpper.Equals(.WellUse.ToUpper) Then
                Return False
            End If
            If Not Me.EnableCommunicationSetting.Equals(.EnableCommunicationSetting) Then
                Return False
            End If
            ' The nested configurations decide equality through their own Equals methods.
            If Not Me.SendConfiguration.Equals(.SendConfiguration) Then
                Return False
            End If
            If Not Me.FaxConfiguration.Equals(.FaxConfiguration) Then
                Return False
            End If
            If Not Me.ReferLicence.Equals(.ReferLicence) Then
                Return False
            End If
            If Not Me.AddressKind.Equals(.AddressKind) Then
                Return False
            End If

            Return True
        End With
    End Function

    Public Function GetKeyString() As String
        ' Joins the name, search key, WellUse text and the address-info key with CRLF, leaving out
        ' the address number and edit flag. Two entries with the same content at different numbers
        ' therefore give the same key. For example, Sales, Other and False give those three lines,
        ' followed by the address-info key.
        Dim ret As New Text.StringBuilder()

        ret.Append(Name)                                    '名前
        ret.Append(vbCrLf)
        ret.Append(SearchKey)                               '検索キー
        ret.Append(vbCrLf)
        ret.Append(WellUse)                                 'よく使う宛先指定
        ret.Append(vbCrLf)
        ret.Append(SendConfiguration.AddressInfo.GetKeyString) '送信ソート時における送信タイプ要素

        Return ret.ToString
    End Function


    ''' <summary>
    ''' パッケージ出力時に 必要な　プロパティ情報
    ''' </summary>
    ''' <remarks></remarks>
    Private Shared m_PackageDataName As New Specialized.StringCollection

    ''' <summary>
    ''' Fills the header names once for the type, in the column order of the path list in
    ''' GetPackageDataRecord. Both lists hold 59 entries. A name added, removed or moved here must
    ''' be matched there, or every later value would sit under the wrong header.
    ''' </summary>
    Shared Sub New()
        m_PackageDataName.Add("AbbrNo")                                    'アドレス番号
        m_PackageDataName.Add("Name")                                      '名前
        m_PackageDataName.Add("SearchKey")                                 '検索キー
        m_PackageDataName.Add("WellUse")                                   'よく使う宛先指定
        m_PackageDataName.Add("SendMode")                                  '機能タイプの選択 

        m_PackageDataName.Add("UseReferLicence")                           '他者参照制限を使用 2007.03.07  
        m_PackageDataName.Add("ReferPossibleLevel")                        '他者参照権限     
        m_PackageDataName.Add("ReferGroupNo")                              '他者参照権限グループ番号 

        'Email  追加  2007.03.07
        m_PackageDataName.Add("EMailTo")                                   'E-mailアドレス

        'FTP
        m_PackageDataName.Add("FTPUser")                                   'ユーザー名   
        m_PackageDataName.Add("FTPPassword")                               'パスワード     
        m_PackageDataName.Add("FTPFolder")                                 '保存先フォルダパス  
        m_PackageDataName.Add("FTPAddress")                                'アドレス    
        m_PackageDataName.Add("FTPPortNo")                                 'ポート番号   
        m_PackageDataName.Add("FTPProxy")                                  'プロキシ経由   
        m_PackageDataName.Add("FTPAnonymous")                              '匿名   
        m_PackageDataName.Add("FTPPassive")                                'PASV(保存時のみ)

        'SMB
        m_PackageDataName.Add("SMBHost")
        m_PackageDataName.Add("SMBUser")
        m_PackageDataName.Add("SMBPassword")
        m_PackageDataName.Add("SMBFolder")

        'BOX
        m_PackageDataName.Add("BoxName")
        m_PackageDataName.Add("BoxID")

        'ファクス
        m_PackageDataName.Add("FaxPhoneNumber")

        'Ifax TO
        m_PackageDataName.Add("IfaxTo")

        'SipFax電話番号
        m_PackageDataName.Add("SipFaxPhoneNumber")
        'IPアドレスFax
        m_PackageDataName.Add("IPAddressFaxHost")
        ' Unlike the other names, this header contains a space, and it is written out exactly as
        ' given.
        m_PackageDataName.Add("IPAddressFax PortNo")

        'SMIME
        m_PackageDataName.Add("SmimeData")

        '通信設定追加
        'ファクス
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

        'WebDAV     2009.02.26
        m_PackageDataName.Add("WebDavUser")                                   'ユーザー名   
        m_PackageDataName.Add("WebDavPassword")                               'パスワード     
        m_PackageDataName.Add("WebDavFolder")                                 '保存先フォルダパス  
        m_PackageDataName.Add("WebDavAddress")                                'アドレス    
        m_PackageDataName.Add("WebDavPortNo")                                 'ポート番号   
        m_PackageDataName.Add("WebDavProxy")                                  'プロキシ経由（しない）   
        m_PackageDataName.Add("WebDavSsl")                                    'SSL(使用のみ)

        ' GetPackageDataRecord sets AddressKind to Public before reading it, so this column always
        ' carries Public.
        m_PackageDataName.Add("AddressKind")

        m_PackageDataName.Add("ImageType")   '2009.02.24 Add
        m_PackageDataName.Add("IconID")

        'Ifax Jpeg     2011.02.14 Add
        m_PackageDataName.Add("Compression_JpegColor")
        m_PackageDataName.Add("Compression_JpegGray")
    End Sub

    ''' <summary>
    ''' パッケージヘッダータイトルを取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetPackageHeader() As String
        ' Appends every name except the last with a trailing tab, then the last one alone, giving
        ' 59 names and 58 tabs with no trailing separator. Reading index Count - 1 needs a
        ' non-empty collection, which the shared constructor fills before any shared member runs.
        Dim sb As New System.Text.StringBuilder

        For i As Integer = 0 To m_PackageDataName.Count - 2
            sb.Append(m_PackageDataName(i) & vbTab)
        Next
        sb.Append(m_PackageDataName(m_PackageDataName.Count - 1))

        Return sb.ToString

    End Function

    ''' <summary>
    ''' SMIME情報 ヘッダタイトルを取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetSmimePackageHeader() As String
        ' A fixed four-column header for GetSmimePackageDataRecord: seven format slots holding
        ' four names and three tabs.
        Return String.Format("{0}{1}{2}{3}{4}{5}{6}", "AddressType", vbTab, _
                                           "AddressNo", vbTab, _
                                           "CertSize", vbTab, _
                                           "CertData")

    End Function

    ''' <summary>
    ''' 写真情報ヘッダータイトルを取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetPhotoPackageHeader() As String
        ' A fixed five-column header for GetPhotoPackageDataRecord, with AddressKind as the second
        ' column: nine slots holding five names and four tabs.
        Return String.Format("{0}{1}{2}{3}{4}{5}{6}{7}{8}", "AddressType", vbTab, _
                                           "AddressKind", vbTab, _
                                           "AddressNo", vbTab, _
                                           "PhotoSize", vbTab, _
                                           "PhotoData")
    End Function

    ''' <summary>
    ''' パッケージデータ
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetSmimePackageDataRecord() As String
        ' The length is the byte count of the hex certificate text, at two characters per byte, so
        ' 256 characters give 128. Convert.ToInt32 rounds the Double half to even, so 5 characters
        ' give 2. With no certificate the length stays 0.
        Dim length As Integer = 0
        Dim CertData As String = Me.SendConfiguration.AddressInfo.CertificationData
        If Not (Me.SendConfiguration.AddressInfo.CertificationData Is Nothing) Then
            length = Convert.ToInt32(CertData.Length / 2)
        End If

        Dim ret As String
        ' The record is the literal Abbr, the raw address number, the byte count and the converted
        ' certificate, separated by tabs to match the four S/MIME header columns. For number 12
        ' with 128 bytes it starts with Abbr, 12 and 128.
        ret = String.Format("{0}{1}{2}{3}{4}{5}", "Abbr" & vbTab, AbbrNo, vbTab, _
                                                   length, vbTab, _
                                                   DRADEVIO.bt.psa.v4.DataObjectUtility.CDataUtility.ConvertHexDataToMimeData(CertData))
        Return ret
    End Function

    ''' <summary>
    ''' パッケージデータ
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetPhotoPackageDataRecord() As String
        ' Same byte count as the S/MIME record: two hex characters per byte, and 0 when there is
        ' no photo data.
        Dim length As Integer = 0
        Dim photoData As String = Me.SendConfiguration.AddressInfo.PhotoData
        If Not (Me.SendConfiguration.AddressInfo.PhotoData Is Nothing) Then
            length = Convert.ToInt32(photoData.Length / 2)
        End If

        Dim ret As String
        ' Abbr and a literal Public fill the first two columns, matching AddressType and
        ' AddressKind in GetPhotoPackageHeader. The Public column is fixed text and does not read
        ' the AddressKind property.
        ret = String.Format("{0}{1}{2}{3}{4}{5}", "Abbr" & vbTab & "Public" & vbTab, AbbrNo, vbTab, _
                                                   length, vbTab, _
                                                   DRADEVIO.bt.psa.v4.DataObjectUtility.CDataUtility.ConvertHexDataToMimeData(photoData))
        Return ret
    End Function


    ''' <summary>
    ''' パッケージデータを取得する
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetPackageDataRecord() As String
        Dim ret As New System.Text.StringBuilder
        ' Each entry is a dotted property path into this entry, and its index must match the
        ' header name at the same index in the shared list: 59 paths for 59 names. For example,
        ' index 4, SendConfiguration.AddressInfo.SendMode, is written under SendMode.
        Dim PackageDatatName() As String = {
                                            "AbbrNo",                                                                   'アドレス番号
                                            "Name",                                                                     '名前
                                            "SearchKey",                                                                '検索キー
                                            "WellUse",                                                                  'よく使う宛先指定
                                            "SendConfiguration.AddressInfo.SendMode",                                   '機能タイプの選択 
                                            "ReferLicence.UseReferLicence",                                             '他者参照制限を使用      2007.03.07  
                                            "ReferLicence.ReferPossibleLevel",                                          '他者参照権限     
                                            "ReferLicence.ReferGroupNo",                                                '他者参照権限グループ番号 
                                            "SendConfiguration.AddressInfo.EmailMode.ToInfo",                           'E-mailアドレス
                                            "SendConfiguration.AddressInfo.FtpServerMode.User",                         'ユーザー名   
                                            "SendConfiguration.AddressInfo.FtpServerMode.Password",                     'パスワード     
                                            "SendConfiguration.AddressInfo.FtpServerMode.Folder",                       '保存先フォルダパス  
                                            "SendConfiguration.AddressInfo.FtpServerMode.Address",                      'アドレス    
                                            "SendConfiguration.AddressInfo.FtpServerMode.PortNo",                       'ポート番号   
                                            "SendConfiguration.AddressInfo.FtpServerMode.Proxy",                        'プロキシ経由（しない）   
                                            "SendConfiguration.AddressInfo.FtpServerMode.Anonymous",                    '匿名（しない）       
                                            "SendConfiguration.AddressInfo.FtpServerMode.Passive",                      'PASV(保存時のみ)
                                            "SendConfiguration.AddressInfo.SmbMode.Host",                               'ホスト名
                                            "SendConfiguration.AddressInfo.SmbMode.User",                               'ログオンユーザ名
                                            "SendConfiguration.AddressInfo.SmbMode.Password",                           'パスワード
                                            "SendConfiguration.AddressInfo.SmbMode.Folder",                             '保存先フォルダパス
                                            "SendConfiguration.AddressInfo.BoxMode.Name",                               '名前
                                            "SendConfiguration.AddressInfo.BoxMode.BoxID",                              'ボックス番号   
                                            "SendConfiguration.AddressInfo.FaxMode.PhoneNumber",                        '電話番号   
                                            "SendConfiguration.AddressInfo.IfaxMode.ToInfo",                            'Ifax TO
                                            "SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber",                     'SipFax電話番号
                                            "SendConfiguration.AddressInfo.IPAddressFaxMode.Host",                      'IPアドレスFax
                                            "SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo",                    'IPアドレスFax
                                            "SendConfiguration.AddressInfo.SmimeData",                                  'SMIME
                                            "FaxConfiguration.FaxCommonMode.FaxCapability",
                                            "FaxConfiguration.FaxCommonMode.CommLine.AutoInfo",
                                            "FaxConfiguration.FaxCommonMode.CommLine.CommLine",
                                            "FaxConfiguration.FaxCommonMode.Overseas",
                                            "FaxConfiguration.FaxCommonMode.Ecm",
                                            "FaxConfiguration.FaxCommonMode.V34Modem",
                                            "FaxConfiguration.FaxCommonMode.Check",
                                            "FaxConfiguration.NetworkFaxMode.Model",
                                            "FaxConfiguration.IfaxMode.Capability.IfaxCapability",
                                            "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100",
                                            "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200",
                                            "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400",
                                            "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600",
                                            "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth1",
                                            "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth2",
                                            "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth3",
                                            "FaxConfiguration.IfaxMode.Capability.Compression.Mh",
                                            "FaxConfiguration.IfaxMode.Capability.Compression.Mr",
                                            "FaxConfiguration.IfaxMode.Capability.Compression.Mmr",
                                            "SendConfiguration.AddressInfo.WebDavMode.User",                        'ユーザー名   
                                            "SendConfiguration.AddressInfo.WebDavMode.Password",                     'パスワード     
                                            "SendConfiguration.AddressInfo.WebDavMode.Folder",                       '保存先フォルダパス  
                                            "SendConfiguration.AddressInfo.WebDavMode.Address",                      'アドレス    
                                            "SendConfiguration.AddressInfo.WebDavMode.PortNo",                      'ポート番号   
                                            "SendConfiguration.AddressInfo.WebDavMode.Proxy",                        'プロキシ経由（しない）   
                                            "SendConfiguration.AddressInfo.WebDavMode.Ssl",                          'SSL(使用のみ)
                                            "AddressKind",                            '            2011.05.31  Add
                                            "SendConfiguration.AddressInfo.ImageType",                             'イメージタイプ
                                            "SendConfiguration.AddressInfo.IconID",                                 'アイコンID
                                            "FaxConfiguration.IfaxMode.Capability.Compression.JpegColor",
                                            "FaxConfiguration.IfaxMode.Capability.Compression.JpegGray"
                                          }

        'パッケージデータであるために一旦設定しておく
        Me.AddressKind = "Public"
        ' The AddressKind assignment above is not undone, so after export this instance reads
        ' Public even if it held another kind before.
        For i As Integer = 0 To PackageDatatName.Length - 1

            Dim PackageData As String = PackageDatatName(i)

            ' GetValueByPath resolves the dotted path against this instance. Each value is
            ' appended as returned, with no quoting or escaping.
            ret.Append(DRADEVIO.bt.psa.v4.DataObjectUtility.CDataUtility.GetValueByPath(Me, PackageData))
            ' A tab goes only between values, so 59 values give 58 tabs and no trailing separator,
            ' matching GetPackageHeader.
            If i <> PackageDatatName.Length - 1 Then
                ret.Append(vbTab)
            End If
        Next

        Return ret.ToString
    End Function

    ''' <summary>
    ''' 自分の内容を初期化 インスタンスは生きている
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetDefault(ByVal _DoInit As Boolean)
        ' With _DoInit False, the address number and edit flag survive the reset, so the entry
        ' keeps its slot and registration state while its content is cleared.
        If _DoInit Then
            'Abbrデータを個別上書き用に利用したい場合のために
            'うわがきされたくない場合がある 
            Me.myAbbrNo = ""
            Me.myEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
        End If

        Me.myName = ""                                                                      '名前
        ' The search key resets to Other, not to the empty string a new instance starts with.
        Me.mySearchKey = "Other"                                                            '検索キー
        Me.myWellUse = CType(False, String)                                                 'よく使う宛先指定

        Me.myEnableCommunicationSetting = ""                                                '通信設定 有り・無し

        ' The nested configurations are reset in place through their own SetDefault methods. The
        ' same object references are kept, so anyone holding them sees the reset.
        Me.mySendConfiguration.SetDefault()                                                 '送信用コンフィグレーション
        Me.myFaxConfiguration.SetDefault()                                                  'FAX用コンフィグレーション
        Me.myReferLicence.SetDefault()                                                      '個人認証・部署認証のコンフィグレーション

        ' ４０１・画像種類対応    2009.02.06 
        Me.myAddressKind = "Public"

        ' OldAbbrNo is cleared on every reset whatever _DoInit says. IsLinkedToTsi and
        ' IsLinkedToForward are left untouched.
        Me.OldAbbrNo = ""

    End Sub

    ''' <summary>
    ''' XmlIgnore keeps this value out of serialized data, and Copy and Equals also leave it out, so
    ''' it lives only on the instance where it was set.
    ''' </summary>
    Private myOldAbbrNo As String = ""
    ''' <summary>
    ''' 変更前Address番号
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property OldAbbrNo() As String
        Get
            Return Me.myOldAbbrNo
        End Get
        Set(ByVal Value As String)
            Me.myOldAbbrNo = Value
        End Set
    End Property

    ''' <summary>
    ''' 画面表示用アドレス番号
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnore()> _
    Public ReadOnly Property DispAbbrNo() As String
        Get
            Dim ret As String
            ' Only numeric text is padded with zeros to LENGTH_NUMBER digits, 4. For example, 7
            ' becomes 0007, 12345 stays as it is because PadLeft never shortens, and empty or
            ' non-numeric text gives "".
            If IsNumeric(myAbbrNo) Then
                ret = myAbbrNo.PadLeft(LENGTH_NUMBER, CType("0", Char))
            Else
                ret = ""
            End If
            Return ret
        End Get
    End Property

    ''' <summary>
    ''' プロパティに対応した可変のプライベートメンバーは存在しない。一時的な変換を行っている。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>
    ''' 
    ''' </remarks>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsWellUse() As Boolean
        Get
            ' Nothing and "" read as False. Any other text goes through the Visual Basic
            ' string-to-Boolean conversion, which accepts True or False in any case and numeric
            ' text, and throws InvalidCastException for other words such as yes.
            If myWellUse Is Nothing OrElse "".Equals(myWellUse) Then
                Return False
            End If
            Return CType(Me.myWellUse, Boolean)
        End Get
        Set(ByVal Value As Boolean)
            ' The setter stores the conversion text True or False, so WellUse round-trips.
            ' XmlIgnore stops the same value being serialized twice, since WellUse already carries
            ' it.
            Me.myWellUse = CType(Value, String)
        End Set
    End Property

    ''' <summary>
    ''' エントリー状態(削除または削除された行とみなすフラグを含まない)を返す
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>
    ''' 
    ''' </remarks>
    Public Function IsEntry() As Boolean
        ' Modified, Appended and Registered count as entries. Deleted and every other flag,
        ' including the default NotRegistered and both error flags, return False.
        Select Case Me.myEditFlag
            Case Common.CEnumDefine.EEditFlag.Modified
                Return True
            Case Common.CEnumDefine.EEditFlag.Appended
                Return True
            Case Common.CEnumDefine.EEditFlag.Registered
                Return True
            Case Common.CEnumDefine.EEditFlag.Deleted
                Return False
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' 変更状態
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>
    ''' 
    ''' </remarks>
    Public Function IsEdited() As Boolean
        ' True for Modified, Appended and Deleted, so unlike IsEntry it includes Deleted and
        ' excludes Registered.
        Select Case Me.myEditFlag
            Case Common.CEnumDefine.EEditFlag.Modified
                Return True
            Case Common.CEnumDefine.EEditFlag.Appended
                Return True
            Case Common.CEnumDefine.EEditFlag.Deleted
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' エラー状態
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>
    ''' 
    ''' </remarks>
    Public Function IsError() As Boolean
        ' Only OnError and OnErrorDuplicate count as errors. Every other flag returns False.
        Select Case Me.myEditFlag
            Case Common.CEnumDefine.EEditFlag.OnError
                Return True
            Case (Common.CEnumDefine.EEditFlag.OnErrorDuplicate)
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' 存在状態    削除された行とみなすフラグはfalseを返す
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>
    ''' 
    ''' </remarks>
    Public Function IsExist() As Boolean

        ' True for Modified, Appended, Registered, OnError and OnErrorDuplicate, and False for
        ' Deleted and NotRegistered. Or evaluates both calls, and each of them only reads the
        ' flag.
        Return IsEntry() Or IsError()

    End Function

#Region "送信"

    ''' <summary>
    ''' 機能タイプがBOXモードであるか
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsSendModeTypeBox() As Boolean
        ' Box, BoxBody and BoxFiery all count as box modes. Any other mode, including
        ' NotRegistered, returns False.
        Select Case WhatIsMySendMode()
            Case Common.CEnumDefine.SendModeType.Box
                Return True
            Case Common.CEnumDefine.SendModeType.BoxBody
                Return True
            Case Common.CEnumDefine.SendModeType.BoxFiery
                Return True
        End Select
        Return False
    End Function

    ''' <summary>
    ''' 機能タイプを返す
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>
    ''' 
    ''' </remarks>
    Public Function WhatIsMySendMode() As Common.CEnumDefine.SendModeType

        ' Maps the stored send-mode text to the enum by matching the listed strings. The empty
        ' string maps to NotRegistered, which is distinct from the literal None.
        Select Case Me.mySendConfiguration.AddressInfo.SendMode
            Case "Email"
                Return Common.CEnumDefine.SendModeType.Email
            Case "Ftp"
                Return Common.CEnumDefine.SendModeType.Ftp
            Case "Smb"
                Return Common.CEnumDefine.SendModeType.Smb
            Case "Fax"
                Return Common.CEnumDefine.SendModeType.Fax
            Case "Box"
                Return Common.CEnumDefine.SendModeType.Box
            Case "Ifax"
                Return Common.CEnumDefine.SendModeType.Ifax
            Case "Abbr"
                Return Common.CEnumDefine.SendModeType.Abbr
            Case "GroupAbbr"
                Return Common.CEnumDefine.SendModeType.GroupAbbr
            Case "UniversalSend"
                Return Common.CEnumDefine.SendModeType.UniversalSend
            Case "None"
                Return Common.CEnumDefine.SendModeType.None
            Case ""
                Return Common.CEnumDefine.SendModeType.NotRegistered
            Case "BoxBody"
                Return Common.CEnumDefine.SendModeType.BoxBody
            Case "BoxFiery"
                Return Common.CEnumDefine.SendModeType.BoxFiery
            Case "SipFax"                                   'SipFax対応  2010.4.6
                Return Common.CEnumDefine.SendModeType.SipFax
            Case "IPAddressFax"
                Return Common.CEnumDefine.SendModeType.IPAddressFax     'IPアドレスFax
            Case "WebDav"
                Return Common.CEnumDefine.SendModeType.WebDav
        End Select

    End Function


    ''' <summary>
    ''' 機能配置を返す
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>
    ''' 
    ''' </remarks>
    Public Function WhatIsMySendGroup() As Common.CEnumDefine.SendGroupType

        ' Scan and Fax are recognised. Any other text, including empty, gives DoNotCare, and then
        ' IsSendGroupScan and IsSendGroupFax are both False.
        Select Case Me.mySendConfiguration.SendGroup
            Case "Scan"
                Return Common.CEnumDefine.SendGroupType.Scan
            Case "Fax"
                Return Common.CEnumDefine.SendGroupType.Fax
        End Select

        Return Common.CEnumDefine.SendGroupType.DoNotCare

    End Function

    Public Function IsSendGroupScan() As Boolean

        If WhatIsMySendGroup() = Common.CEnumDefine.SendGroupType.Scan Then
            Return True
        End If

        Return False

    End Function
    Public Function IsSendGroupFax() As Boolean

        If WhatIsMySendGroup() = Common.CEnumDefine.SendGroupType.Fax Then
            Return True
        End If

        Return False

    End Function
#End Region

#Region "機種"
    ''' <summary>
    ''' 対象機種を返す
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>
    ''' 
    ''' </remarks>
    Public Function WhatIsMyTargetModel() As Common.CEnumDefine.TargetModelType
        ' Reads the model text of the network-fax mode in the fax configuration and maps
        ' Monochrome and Color to their enum values.
        Select Case Me.myFaxConfiguration.NetworkFaxMode.Model
            Case "Monochrome"
                Return Common.CEnumDefine.TargetModelType.Monochrome
            Case "Color"
                Return Common.CEnumDefine.TargetModelType.Color
        End Select
    End Function

#End Region

    ''' <summary>
    ''' 画像種類追加  2009.02.06
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private myAddressKind As String = "Public"
    ''' <summary>
    ''' AddressKind starts as Public, and both SetDefault and GetPackageDataRecord set it back to
    ''' Public. Copy and Equals include it, and the package header lists it as a column.
    ''' </summary>
    Public Property AddressKind() As String
        Get
            Return Me.myAddressKind
        End Get
        Set(ByVal Value As String)
            Me.myAddressKind = Value
        End Set
    End Property

#Region "FavouriteDestination"
    ''' <summary>
    ''' XmlIgnore keeps this flag out of serialization, and Copy, Equals and SetDefault leave it
    ''' alone, so it is runtime state of this instance only.
    ''' </summary>
    Private m_IsLinkedToTsi As Boolean
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsLinkedToTsi() As Boolean
        Get
            Return m_IsLinkedToTsi
        End Get
        Set(ByVal value As Boolean)
            m_IsLinkedToTsi = value
        End Set
    End Property

    ''' <summary>
    ''' Like IsLinkedToTsi, this flag is not serialized, copied, compared or reset.
    ''' </summary>
    Private m_IsLinkedToForward As Boolean
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsLinkedToForward() As Boolean
        Get
            Return m_IsLinkedToForward
        End Get
        Set(ByVal value As Boolean)
            m_IsLinkedToForward = value
        End Set
    End Property
#End Region
#End Region

#Region "Constant"
    'アドレス帳番号の桁数
    Public Const LENGTH_NUMBER As Integer = 4
#End Region

End Class
End Namespace
