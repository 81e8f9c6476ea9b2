' Gathers the settings for one import run: a start-row switch, the file being imported, the
' selected send mode, and nine Boolean send-mode flags, plus the CSV delimiter, per-item, LDF and
' structured-text settings from the V23 library. Every member is a plain field behind a Friend
' property, with no logic of its own. The file data and the delimiter, LDF and structured-text
' settings are created with the object, so they can be read before anything assigns them.
' ItemSetting starts as Nothing and must be assigned an array before its elements are used.
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib
Imports DRADEVIO.bt.psa.v2.Library.FileImportLibV23.Data
Imports DRADEVIO.bt.psa.v2.Library.FileImportLibV23.Data.Info.Parameter
Imports DRADEVIO.bt.psa.v2.Library.FileImportLibV23.Constant.FFixed

Namespace Data.Info.Parameter
    Friend Class CSettingData
        ''' <summary>
        ''' A Boolean flag only; no row number is held in this class.
        ''' </summary>
        Friend Property ImportStartRow() As Boolean
            Get
                Return myImportStartRow
            End Get
            Set(ByVal value As Boolean)
                myImportStartRow = value
            End Set
        End Property
        ''' <summary>
        ''' Assigning replaces the whole CFileData object; the new object's FileClass follows its
        ''' own Name, which it sets in the Name setter of CFileData.
        ''' </summary>
        Friend Property FileData() As Data.Info.Parameter.CFileData
            Get
                Return myFileData
            End Get
            Set(ByVal value As Data.Info.Parameter.CFileData)
                myFileData = value
            End Set
        End Property
        ''' <summary>
        ''' The chosen mode is a separate field from the per-mode flags below, and nothing here
        ''' keeps the two in step.
        ''' </summary>
        Friend Property AbbrSendModeSelected() As EAbbrSendMode
            Get
                Return myAbbrSendModeSelected
            End Get
            Set(ByVal value As EAbbrSendMode)
                myAbbrSendModeSelected = value
            End Set
        End Property
        Friend Property CsvTextDelimiterSetting() As CCsvTextDelimiterSetting
            Get
                Return myCsvTextDelimiterSetting
            End Get
            Set(ByVal value As CCsvTextDelimiterSetting)
                myCsvTextDelimiterSetting = value
            End Set
        End Property
        ''' <summary>
        ''' The getter returns the stored array itself, so a caller that changes its elements
        ''' changes this object's settings as well.
        ''' </summary>
        Friend Property ItemSetting() As CItemSetting()
            Get
                Return myItemSetting
            End Get
            Set(ByVal value As CItemSetting())
                myItemSetting = value
            End Set
        End Property
        Friend Property LdfSetting() As CLdfSetting
            Get
                Return myLdfSetting
            End Get
            Set(ByVal value As CLdfSetting)
                myLdfSetting = value
            End Set
        End Property
        Friend Property StructuredTextSetting() As CStructuredTextSetting
            Get
                Return myStructuredTextSetting
            End Get
            Set(ByVal value As CStructuredTextSetting)
                myStructuredTextSetting = value
            End Set
        End Property
        ''' <summary>
        ''' One flag per send mode, matching the nine flags of CSendModeOptions by name (IPAddrFax
        ''' and WebDAV are spelled differently); this class does not copy values between the two.
        ''' </summary>
        Friend Property AbbrSendMode_Email() As Boolean
            Get
                Return myAbbrSendMode_Email
            End Get
            Set(ByVal value As Boolean)
                myAbbrSendMode_Email = value
            End Set
        End Property
        Friend Property AbbrSendMode_Fax() As Boolean
            Get
                Return myAbbrSendMode_Fax
            End Get
            Set(ByVal value As Boolean)
                myAbbrSendMode_Fax = value
            End Set
        End Property
        Friend Property AbbrSendMode_IFax() As Boolean
            Get
                Return myAbbrSendMode_IFax
            End Get
            Set(ByVal value As Boolean)
                myAbbrSendMode_IFax = value
            End Set
        End Property
        Friend Property AbbrSendMode_Smb() As Boolean
            Get
                Return myAbbrSendMode_Smb
            End Get
            Set(ByVal value As Boolean)
                myAbbrSendMode_Smb = value
            End Set
        End Property
        Friend Property AbbrSendMode_Ftp() As Boolean
            Get
                Return myAbbrSendMode_Ftp
            End Get
            Set(ByVal value As Boolean)
                myAbbrSendMode_Ftp = value
            End Set
        End Property
        Friend Property AbbrSendMode_IPAddrFax() As Boolean
            Get
                Return myAbbrSendMode_IPAddrFax
            End Get
            Set(ByVal value As Boolean)
                myAbbrSendMode_IPAddrFax = value
            End Set
        End Property
        Friend Property AbbrSendMode_SipFax() As Boolean
            Get
                Return myAbbrSendMode_SipFax
            End Get
            Set(ByVal value As Boolean)
                myAbbrSendMode_SipFax = value
            End Set
        End Property
        Friend Property AbbrSendMode_WebDAV() As Boolean
            Get
                Return myAbbrSendMode_WebDAV
            End Get
            Set(ByVal value As Boolean)
                myAbbrSendMode_WebDAV = value
            End Set
        End Property
        Friend Property AbbrSendMode_IPFaxT38() As Boolean
            Get
                Return myAbbrSendMode_IPFaxT38
            End Get
            Set(ByVal value As Boolean)
                myAbbrSendMode_IPFaxT38 = value
            End Set
        End Property

        Private myImportStartRow As Boolean
        ''' <summary>
        ''' Created with the object, so FileData.Name can be set at once; until then its FileClass
        ''' stays at the enum's zero value, because setFileClass has not run.
        ''' </summary>
        Private myFileData As New Data.Info.Parameter.CFileData
        Private myAbbrSendModeSelected As EAbbrSendMode
        Private myAbbrSendMode_Email As Boolean
        Private myAbbrSendMode_Fax As Boolean
        Private myAbbrSendMode_IFax As Boolean
        Private myAbbrSendMode_Smb As Boolean
        Private myAbbrSendMode_Ftp As Boolean
        Private myAbbrSendMode_IPAddrFax As Boolean
        Private myAbbrSendMode_SipFax As Boolean
        Private myAbbrSendMode_WebDAV As Boolean
        Private myAbbrSendMode_IPFaxT38 As Boolean
        ''' <summary>
        ''' Like myFileData, these settings are created eagerly; myItemSetting, by contrast, starts
        ''' as Nothing.
        ''' </summary>
        Private myCsvTextDelimiterSetting As New CCsvTextDelimiterSetting
        Private myItemSetting As CItemSetting()
        Private myLdfSetting As New CLdfSetting
        Private myStructuredTextSetting As New CStructuredTextSetting()
    End Class
End Namespace
