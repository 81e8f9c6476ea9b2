' Holds a device's general administrative settings as one XML-serializable object. It has identity
' strings such as company, product and serial number, market and Fls selections, three nested
' objects for the support contact, the user contact and the time, and a list of version entries.
' Every field starts as an empty string or a newly constructed nested object, so a new instance
' can be copied or compared without null checks. Copy builds a clone by copying the strings and
' calling each nested object's own Copy. Equals walks the same fields in the same order and stops
' at the first mismatch, so a new field must be added to both methods.
Namespace AdminSetting.DetailInfo

    ''' <summary>
    ''' システム一般のデータクラスです。
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV30.Device.AdminSetting.DetailInfo")> _
    Public Class CDeviceGeneralInfo

#Region "Constants"
#Region "MarketArea"
        ''' <summary>
        ''' Documented values for MarketArea. The property accepts any string and does not check it
        ''' against these, and Equals compares ordinally, so "japan" would not match
        ''' MarketArea_Japan.
        ''' </summary>
        Public Const MarketArea_Japan As String = "Japan" 'Japan
        Public Const MarketArea_NorthAmerica As String = "NorthAmerica" 'NorthAmerica
        Public Const MarketArea_Europe As String = "Europe" 'Europe
#End Region
#Region "Fls"
        ''' <summary>
        ''' Documented values for Fls, stored without the hyphen that the trailing comments show.
        ''' The Fls property stores whatever string it is given, so code that tests it must compare
        ''' against these constants, not the hyphenated text.
        ''' </summary>
        Public Const Fls_Fls1 As String = "Fls1" 'Fls-1
        Public Const Fls_Fls2 As String = "Fls2" 'Fls-2
        Public Const Fls_Fls3 As String = "Fls3" 'Fls-3
        Public Const Fls_Fls4 As String = "Fls4" 'Fls-4
        Public Const Fls_Fls5 As String = "Fls5" 'Fls-5
        Public Const Fls_Fls6 As String = "Fls6" 'Fls-6
#End Region
#End Region

#Region "Member"
        ''' <summary>
        ''' String fields start as an empty string rather than Nothing, which lets Equals call
        ''' .Equals on each of them directly; a Nothing assigned through a setter makes Equals throw
        ''' NullReferenceException on this side.
        ''' </summary>
        Private myCompany As String = ""
        Private myOem As String = ""
        Private myProductName As String = ""
        Private myProductID As String = ""
        Private mySerialNumber As String = ""
        Private myExternalIfMode As String = ""
        ''' <summary>
        ''' Nested objects are created with the instance so it serializes, copies and compares at
        ''' once; Copy and Equals dereference each of them, so setting one of these properties to
        ''' Nothing makes both methods throw.
        ''' </summary>
        Private myGeneralContact As New CGeneralContact
        Private myUserContanct As New CUserContanct
        Private myTime As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CCommonTime
        ''' <summary>
        ''' GreekEnable and HebrewEnable are strings, not Booleans; nothing in this class parses
        ''' them, so any text is stored and compared as it is.
        ''' </summary>
        Private myGreekEnable As String = ""
        Private myHebrewEnable As String = ""
        Private myMarketArea As String = ""
        Private myFls As String = ""
        ''' <summary>
        ''' Type8K and Type16K are likewise free strings with no parsing or range check here.
        ''' </summary>
        Private myType8K As String = ""
        Private myType16K As String = ""
        ''' <summary>
        ''' Empty by default, which Copy and Equals handle as a list of zero entries.
        ''' </summary>
        Private myVersionList As New CVersionCollection
#End Region

#Region "Property"
        ''' <summary>会社名</summary>
        ''' <value>会社名</value>
        ''' <returns>会社名</returns>
        ''' <remarks></remarks>
        Public Property Company() As String
            Get
                Return Me.myCompany
            End Get
            Set(ByVal Value As String)
                Me.myCompany = Value
            End Set
        End Property

        ''' <summary>OEM名</summary>
        ''' <value>OEM名</value>
        ''' <returns>OEM名</returns>
        ''' <remarks></remarks>
        Public Property Oem() As String
            Get
                Return Me.myOem
            End Get
            Set(ByVal Value As String)
                Me.myOem = Value
            End Set
        End Property

        ''' <summary>製品名</summary>
        ''' <value>製品名</value>
        ''' <returns>製品名</returns>
        ''' <remarks></remarks>
        Public Property ProductName() As String
            Get
                Return Me.myProductName
            End Get
            Set(ByVal Value As String)
                Me.myProductName = Value
            End Set
        End Property

        ''' <summary>製品ID</summary>
        ''' <value>製品ID</value>
        ''' <returns>製品ID</returns>
        ''' <remarks></remarks>
        Public Property ProductID() As String
            Get
                Return Me.myProductID
            End Get
            Set(ByVal Value As String)
                Me.myProductID = Value
            End Set
        End Property

        ''' <summary>製造番号</summary>
        ''' <value>製造番号</value>
        ''' <returns>製造番号</returns>
        ''' <remarks></remarks>
        Public Property SerialNumber() As String
            Get
                Return Me.mySerialNumber
            End Get
            Set(ByVal Value As String)
                Me.mySerialNumber = Value
            End Set
        End Property

        ''' <summary>外部I/Fモード</summary>
        ''' <value>外部I/Fモード</value>
        ''' <returns>外部I/Fモード</returns>
        ''' <remarks></remarks>
        Public Property ExternalIfMode() As String
            Get
                Return Me.myExternalIfMode
            End Get
            Set(ByVal Value As String)
                Me.myExternalIfMode = Value
            End Set
        End Property

        ''' <summary>ProductSupport</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property GeneralContact() As CGeneralContact
            Get
                ' Returns the live nested object, so edits made through it change this instance;
                ' take a Copy first for an independent snapshot.
                Return Me.myGeneralContact
            End Get
            Set(ByVal Value As CGeneralContact)
                Me.myGeneralContact = Value
            End Set
        End Property

        ''' <summary>UserContanct</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property UserContanct() As CUserContanct
            Get
                Return Me.myUserContanct
            End Get
            Set(ByVal Value As CUserContanct)
                Me.myUserContanct = Value
            End Set
        End Property

        ''' <summary>日時情報</summary>
        ''' <value>日時情報</value>
        ''' <returns>日時情報</returns>
        ''' <remarks></remarks>
        Public Property Time() As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CCommonTime
            Get
                ' This class relies only on CCommonTime's Copy and Equals for this member.
                Return Me.myTime
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CCommonTime)
                Me.myTime = Value
            End Set
        End Property

        ''' <summary>ギリシャ語対応フォント有無</summary>
        ''' <value>ギリシャ語対応フォント有無</value>
        ''' <returns>ギリシャ語対応フォント有無</returns>
        ''' <remarks></remarks>
        Public Property GreekEnable() As String
            Get
                Return Me.myGreekEnable
            End Get
            Set(ByVal Value As String)
                Me.myGreekEnable = Value
            End Set
        End Property

        ''' <summary>ヘブライ&amp;アラブ語対応フォント有無</summary>
        ''' <value>ヘブライ&amp;アラブ語対応フォント有無</value>
        ''' <returns>ヘブライ&amp;アラブ語対応フォント有無</returns>
        ''' <remarks></remarks>
        Public Property HebrewEnable() As String
            Get
                Return Me.myHebrewEnable
            End Get
            Set(ByVal Value As String)
                Me.myHebrewEnable = Value
            End Set
        End Property

        ''' <summary>マーケット</summary>
        ''' <value>マーケット</value>
        ''' <returns>マーケット</returns>
        ''' <remarks>
        ''' <para>More :<see cref="CDeviceGeneralInfo.MarketArea_Japan">CDeviceGeneralInfo.MarketArea_Japan</see> :Japan</para>
        ''' <para>More :<see cref="CDeviceGeneralInfo.MarketArea_NorthAmerica">CDeviceGeneralInfo.MarketArea_NorthAmerica</see> :NorthAmerica</para>
        ''' <para>More :<see cref="CDeviceGeneralInfo.MarketArea_Europe">CDeviceGeneralInfo.MarketArea_Europe</see> :Europe</para>
        ''' </remarks>
        Public Property MarketArea() As String
            Get
                Return Me.myMarketArea
            End Get
            Set(ByVal Value As String)
                Me.myMarketArea = Value
            End Set
        End Property

        ''' <summary>FLS</summary>
        ''' <value>FLS</value>
        ''' <returns>FLS</returns>
        ''' <remarks>
        ''' <para>More :<see cref="CDeviceGeneralInfo.Fls_Fls1">CDeviceGeneralInfo.Fls_Fls1</see> :Fls-1</para>
        ''' <para>More :<see cref="CDeviceGeneralInfo.Fls_Fls2">CDeviceGeneralInfo.Fls_Fls2</see> :Fls-2</para>
        ''' <para>More :<see cref="CDeviceGeneralInfo.Fls_Fls3">CDeviceGeneralInfo.Fls_Fls3</see> :Fls-3</para>
        ''' <para>More :<see cref="CDeviceGeneralInfo.Fls_Fls4">CDeviceGeneralInfo.Fls_Fls4</see> :Fls-4</para>
        ''' <para>More :<see cref="CDeviceGeneralInfo.Fls_Fls5">CDeviceGeneralInfo.Fls_Fls5</see> :Fls-5</para>
        ''' <para>More :<see cref="CDeviceGeneralInfo.Fls_Fls6">CDeviceGeneralInfo.Fls_Fls6</see> :Fls-6</para>
        ''' </remarks>
        Public Property Fls() As String
            Get
                Return Me.myFls
            End Get
            Set(ByVal Value As String)
                Me.myFls = Value
            End Set
        End Property

        ''' <summary>Type:8K</summary>
        ''' <value>Type:8K</value>
        ''' <returns>Type:8K</returns>
        ''' <remarks></remarks>
        Public Property Type8K() As String
            Get
                Return Me.myType8K
            End Get
            Set(ByVal Value As String)
                Me.myType8K = Value
            End Set
        End Property

        ''' <summary>Type:16K</summary>
        ''' <value>Type:16K</value>
        ''' <returns>Type:16K</returns>
        ''' <remarks></remarks>
        Public Property Type16K() As String
            Get
                Return Me.myType16K
            End Get
            Set(ByVal Value As String)
                Me.myType16K = Value
            End Set
        End Property

        ''' <summary>バージョン情報リスト</summary>
        ''' <value>バージョン情報リスト</value>
        ''' <returns>バージョン情報リスト</returns>
        ''' <remarks></remarks>
        Public Property VersionList() As CVersionCollection
            Get
                Return Me.myVersionList
            End Get
            Set(ByVal Value As CVersionCollection)
                Me.myVersionList = Value
            End Set
        End Property

#End Region

#Region "constructor"
        ''' <summary>
        ''' コンストラクタです。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            'プロパティー初期設定
        End Sub
#End Region

#Region "method"
        ''' <summary>
        ''' データー複製処理
        ''' </summary>
        ''' <returns>複製本体</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDeviceGeneralInfo
            Dim objCopy As New CDeviceGeneralInfo
            With objCopy
                ' Strings are immutable in .NET, so assigning the same reference is enough for the
                ' clone to stay unaffected by later changes to this object.
                .Company = Me.Company
                .Oem = Me.Oem
                .ProductName = Me.ProductName
                .ProductID = Me.ProductID
                .SerialNumber = Me.SerialNumber
                .ExternalIfMode = Me.ExternalIfMode
                ' Nested objects go through their own Copy so the clone shares no mutable contact
                ' object with the source; a plain assignment would let edits to the clone's
                ' contact show up in the original.
                .GeneralContact = Me.GeneralContact.Copy
                .UserContanct = Me.UserContanct.Copy
                ' Delegates to CCommonTime's own Copy; how deep that copy goes is decided there.
                .Time = Me.Time.Copy
                .GreekEnable = Me.GreekEnable
                .HebrewEnable = Me.HebrewEnable
                .MarketArea = Me.MarketArea
                .Fls = Me.Fls
                .Type8K = Me.Type8K
                .Type16K = Me.Type16K
                ' CVersionCollection.Copy builds a new list and copies each CVersion, so editing
                ' or reordering entries in the clone leaves this list untouched.
                .VersionList = Me.VersionList.Copy
            End With

            Return objCopy
        End Function

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CDeviceGeneralInfo) As Boolean

            ' objInfo must not be Nothing, because the first read of .Company on it would throw.
            ' Fields are compared in declaration order and the method returns False at the first
            ' difference, so later fields are never read once one differs.
            With objInfo
                ' String.Equals is ordinal and case-sensitive, so Company "ABC" against "abc"
                ' returns False; a Nothing on the other side gives False rather than an exception.
                If Not Me.Company.Equals(.Company) Then Return False
                If Not Me.Oem.Equals(.Oem) Then Return False
                If Not Me.ProductName.Equals(.ProductName) Then Return False
                If Not Me.ProductID.Equals(.ProductID) Then Return False
                If Not Me.SerialNumber.Equals(.SerialNumber) Then Return False
                If Not Me.ExternalIfMode.Equals(.ExternalIfMode) Then Return False
                ' Nested comparisons delegate to each type's own Equals, so the two contacts match
                ' only when every one of their fields matches.
                If Not Me.GeneralContact.Equals(.GeneralContact) Then Return False
                If Not Me.UserContanct.Equals(.UserContanct) Then Return False
                If Not Me.Time.Equals(.Time) Then Return False
                If Not Me.GreekEnable.Equals(.GreekEnable) Then Return False
                If Not Me.HebrewEnable.Equals(.HebrewEnable) Then Return False
                If Not Me.MarketArea.Equals(.MarketArea) Then Return False
                If Not Me.Fls.Equals(.Fls) Then Return False
                If Not Me.Type8K.Equals(.Type8K) Then Return False
                If Not Me.Type16K.Equals(.Type16K) Then Return False
                ' The version lists must have the same count and equal entries at each index; the
                ' same entries in a different order compare unequal.
                If Not Me.VersionList.Equals(.VersionList) Then Return False
            End With
            ' Reached only when all sixteen checks pass.
            Return True
        End Function


#End Region

    End Class
End Namespace
