' Holds the general record for one device as a plain data object for XmlSerializer. It covers
' maker, model, serial number, language and market settings, font types and a version list, plus
' nested contact and time objects. Public constants list the texts expected for MarketArea, Fls
' and FaxMarketArea, but the setters store any string. Copy builds a new instance and copies the
' nested objects through their own Copy methods. Equals walks the same eighteen properties in the
' same order and stops at the first mismatch. Both methods assume every property is non-Nothing,
' which the field initializers give a fresh instance.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common

Namespace AdminSetting.DetailInfo
    ''' <summary>機器の一般情報</summary>
    ''' <remarks><para>機器情報(LocalSetting.xml)<br/>
    ''' ・機器から取得できない 機器情報<br/>
    ''' </para></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV322.Device.AdminSetting.DetailInfo")> _
    Public Class CDeviceGeneralInfo

#Region "パブリック定数"
        ''' <summary>市場エリア</summary>
        Public Const MarketArea_Japan As String = "Japan"
        ''' <summary>
        ''' MarketArea_NorthAmerica and MarketArea_Europe complete the three values documented for
        ''' MarketArea; the MarketArea setter does not check its input against them.
        ''' </summary>
        Public Const MarketArea_NorthAmerica As String = "NorthAmerica"
        Public Const MarketArea_Europe As String = "Europe"

        ''' <summary>
        ''' Candidate values for the Fls property, which starts as an empty string rather than any
        ''' of these.
        ''' </summary>
        Public Const Fls_Fls1 As String = "Fls1"
        Public Const Fls_Fls2 As String = "Fls2"
        Public Const Fls_Fls3 As String = "Fls3"
        Public Const Fls_Fls4 As String = "Fls4"
        Public Const Fls_Fls5 As String = "Fls5"
        Public Const Fls_Fls6 As String = "Fls6"

        ''' <summary>
        ''' Country-style codes for FaxMarketArea; FaxMarketArea_OT is also the initial value of
        ''' that property, so a new instance reports OT until a caller or the XML sets another code.
        ''' </summary>
        Public Const FaxMarketArea_JP As String = "JP"
        Public Const FaxMarketArea_AU As String = "AU"
        Public Const FaxMarketArea_NZ As String = "NZ"
        Public Const FaxMarketArea_EU As String = "EU"
        Public Const FaxMarketArea_DE As String = "DE"
        Public Const FaxMarketArea_GB As String = "GB"
        Public Const FaxMarketArea_FR As String = "FR"
        Public Const FaxMarketArea_CH As String = "CH"
        Public Const FaxMarketArea_NL As String = "NL"
        Public Const FaxMarketArea_BE As String = "BE"
        Public Const FaxMarketArea_BR As String = "BR"
        Public Const FaxMarketArea_AT As String = "AT"
        Public Const FaxMarketArea_NO As String = "NO"
        Public Const FaxMarketArea_SE As String = "SE"
        Public Const FaxMarketArea_FI As String = "FI"
        Public Const FaxMarketArea_IE As String = "IE"
        Public Const FaxMarketArea_DK As String = "DK"
        Public Const FaxMarketArea_IT As String = "IT"
        Public Const FaxMarketArea_ES As String = "ES"
        Public Const FaxMarketArea_PT As String = "PT"
        Public Const FaxMarketArea_PL As String = "PL"
        Public Const FaxMarketArea_ZA As String = "ZA"
        Public Const FaxMarketArea_TW As String = "TW"
        Public Const FaxMarketArea_SA As String = "SA"
        Public Const FaxMarketArea_CN As String = "CN"
        Public Const FaxMarketArea_MY As String = "MY"
        Public Const FaxMarketArea_SG As String = "SG"
        Public Const FaxMarketArea_KR As String = "KR"
        Public Const FaxMarketArea_US As String = "US"
        Public Const FaxMarketArea_CA As String = "CA"
        Public Const FaxMarketArea_AR As String = "AR"
        Public Const FaxMarketArea_HK As String = "HK"
        Public Const FaxMarketArea_OT As String = "OT"


#End Region

#Region "機器情報DOプロパティ定義"

        ''' <summary>
        ''' Dim at class level declares a private field, the same as the Private fields below. Every
        ''' String field starts as an empty string, so Equals and Copy can call members on a fresh
        ''' instance without a NullReferenceException.
        ''' </summary>
        Dim myCompany As String = ""
        ''' <summary>メーカー</summary>
        ''' <value>[String] メーカー</value>
        ''' <returns>[String] メーカー</returns>
        Public Property Company() As String
            Get
                Return myCompany
            End Get
            Set(ByVal Value As String)
                myCompany = Value
            End Set
        End Property

        Private myOem As String = ""
        ''' <summary>OEM</summary>
        ''' <value>[String] OEM(機器製品メーカー情報)</value>
        ''' <returns>[String] OEM(機器製品メーカー情報)</returns>
        Public Property Oem() As String
            Get
                Return myOem
            End Get
            Set(ByVal Value As String)
                myOem = Value
            End Set
        End Property

        Private myProductName As String = ""
        ''' <summary>機種名</summary>
        ''' <value>[String] 機種名</value>
        ''' <returns>[String] 機種名</returns>
        Public Property ProductName() As String
            Get
                Return myProductName
            End Get
            Set(ByVal Value As String)
                myProductName = Value
            End Set
        End Property

        Private myProductID As String = ""
        ''' <summary>機種ID</summary>
        ''' <value>[String] 機種ID</value>
        ''' <returns>[String] 機種ID</returns>
        Public Property ProductID() As String
            Get
                Return myProductID
            End Get
            Set(ByVal Value As String)
                myProductID = Value
            End Set
        End Property

        Private mySerialNumber As String = ""
        ''' <summary>シリアルナンバー</summary>
        ''' <value>[String] シリアルナンバー</value>
        ''' <returns>[String] シリアルナンバー</returns>
        Public Property SerialNumber() As String
            Get
                Return mySerialNumber
            End Get
            Set(ByVal Value As String)
                mySerialNumber = Value
            End Set
        End Property

        Private myExternalIfMode As String = ""
        ''' <summary>外部I/F モード</summary>
        ''' <value>[String] 外部I/F モード</value>
        ''' <returns>[String] 外部I/F モード</returns>
        ''' <remarks>M2互換:外部I/F モード(拡張機能が取得できない)</remarks>
        Public Property ExternalIfMode() As String
            Get
                Return myExternalIfMode
            End Get
            Set(ByVal Value As String)
                myExternalIfMode = Value
            End Set
        End Property

        ''' <summary>
        ''' The nested objects are created together with the instance because Copy and Equals
        ''' dereference them without a Nothing check; assigning Nothing through a setter makes both
        ''' methods throw NullReferenceException.
        ''' </summary>
        Private myGeneralContact As New CGeneralContact
        ''' <summary>ジェネラルコンタクト</summary>
        ''' <value>[CGeneralContact] ジェネラルコンタクト</value>
        ''' <returns>[CGeneralContact] ジェネラルコンタクト</returns>
        Public Property GeneralContact() As CGeneralContact
            Get
                Return myGeneralContact
            End Get
            Set(ByVal Value As CGeneralContact)
                myGeneralContact = Value
            End Set
        End Property

        ''' <summary>
        ''' The XmlElement attribute on this property makes XmlSerializer read and write it under
        ''' the element name UserContact instead of the property name.
        ''' </summary>
        Private myUserContanct As New CUserContanct
        ''' <summary>ユーザーコンタクト管理</summary>
        ''' <value>[CUserContanct] ユーザーコンタクト管理</value>
        ''' <returns>[CUserContanct] ユーザーコンタクト管理</returns>
        <XmlElement(ElementName:="UserContact")> _
        Public Property UserContanct() As CUserContanct
            Get
                Return myUserContanct
            End Get
            Set(ByVal Value As CUserContanct)
                myUserContanct = Value
            End Set
        End Property

        ''' <summary>
        ''' CCommonTime comes from the imported Device.Common namespace; Copy and Equals rely on its
        ''' own Copy and Equals members.
        ''' </summary>
        Private myTime As New CCommonTime
        ''' <summary>タイム</summary>
        ''' <value>[CCommonTime] タイム</value>
        ''' <returns>[CCommonTime] タイム</returns>
        Public Property Time() As CCommonTime
            Get
                Return myTime
            End Get
            Set(ByVal Value As CCommonTime)
                myTime = Value
            End Set
        End Property

        Private myGreekEnable As String = ""
        ''' <summary>ギリシャ語の有無</summary>
        ''' <value>[String] ギリシャ語の有無</value>
        ''' <returns>[String] ギリシャ語の有無</returns>
        Public Property GreekEnable() As String
            Get
                Return myGreekEnable
            End Get
            Set(ByVal Value As String)
                myGreekEnable = Value
            End Set
        End Property

        Private myHebrewEnable As String = ""
        ''' <summary>ヘブライ語の有無</summary>
        ''' <value>[String] ヘブライ語の有無</value>
        ''' <returns>[String] ヘブライ語の有無</returns>
        Public Property HebrewEnable() As String
            Get
                Return myHebrewEnable
            End Get
            Set(ByVal Value As String)
                myHebrewEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' Free-form text: the setter accepts any string, and the documented values are the
        ''' MarketArea_ constants above.
        ''' </summary>
        Private myMarketArea As String = ""
        ''' <summary>市場エリア</summary>
        ''' <value>[String] 市場エリア [Japan, NorthAmerica, Europe]</value>
        ''' <returns>[String] 市場エリア [Japan, NorthAmerica, Europe]</returns>
        Public Property MarketArea() As String
            Get
                Return myMarketArea
            End Get
            Set(ByVal Value As String)
                myMarketArea = Value
            End Set
        End Property

        ''' <summary>
        ''' Unlike the other string fields, which start empty, this one starts as FaxMarketArea_OT,
        ''' so a record with no FaxMarketArea element still holds OT after deserialization.
        ''' </summary>
        Private myFaxMarketArea As String = FaxMarketArea_OT
        ''' <summary>Fax市場エリア</summary>
        ''' <value>[String] Fax市場エリア</value>
        ''' <returns>[String] Fax市場エリア</returns>
        Public Property FaxMarketArea() As String
            Get
                Return myFaxMarketArea
            End Get
            Set(ByVal Value As String)
                myFaxMarketArea = Value
            End Set
        End Property

        Private myFls As String = ""
        ''' <summary>FLSタイプ</summary>
        ''' <value>[String] FLSタイプ</value>
        ''' <returns>[String] FLSタイプ</returns>
        Public Property Fls() As String
            Get
                Return myFls
            End Get
            Set(ByVal Value As String)
                myFls = Value
            End Set
        End Property

        Private myType8K As String = ""
        ''' <summary>8Kフォントタイプ</summary>
        ''' <value>[String] 8Kフォントタイプ</value>
        ''' <returns>[String] 8Kフォントタイプ</returns>
        Public Property Type8K() As String
            Get
                Return myType8K
            End Get
            Set(ByVal Value As String)
                myType8K = Value
            End Set
        End Property

        Private myType16K As String = ""
        ''' <summary>16Kフォントタイプ</summary>
        ''' <value>[String] 16Kフォントタイプ</value>
        ''' <returns>[String] 16Kフォントタイプ</returns>
        Public Property Type16K() As String
            Get
                Return myType16K
            End Get
            Set(ByVal Value As String)
                myType16K = Value
            End Set
        End Property

        ''' <summary>
        ''' CVersionCollection is copied and compared through its own Copy and Equals, so how deep
        ''' those go is decided by that class.
        ''' </summary>
        Private myVersionList As New CVersionCollection
        ''' <summary>バージョン情報</summary>
        ''' <value>[CVersionCollection] バージョン情報</value>
        ''' <returns>[CVersionCollection] バージョン情報</returns>
        Public Property VersionList() As CVersionCollection
            Get
                Return myVersionList
            End Get
            Set(ByVal Value As CVersionCollection)
                myVersionList = Value
            End Set
        End Property

        Private myDeviceID As String = ""
        ''' <summary>デバイスID</summary>
        ''' <value>[String] デバイスID</value>
        ''' <returns>[String] デバイスID</returns>
        ''' <remarks>機器リストで登録した一覧表示名称</remarks>
        Public Property DeviceID() As String
            Get
                Return myDeviceID
            End Get
            Set(ByVal Value As String)
                myDeviceID = Value
            End Set
        End Property


#End Region

        ''' <summary>コンストラクタ</summary>
        Public Sub New()

        End Sub

        ''' <summary>自身の持つ値と同じ値を持つ「CDeviceGeneralInfo」クラスのインスタンスを作成し返します</summary>
        ''' <returns>[CDeviceGeneralInfo] インスタンス</returns>
        Public Function Copy() As CDeviceGeneralInfo

            ' The new instance starts with the field defaults, and every one of the eighteen
            ' properties is then overwritten, so no default survives into the copy.
            Dim instance As New CDeviceGeneralInfo

            With instance
                ' Strings are assigned by reference; because .NET strings are immutable, the copy
                ' and the source cannot change each other through these fields.
                .Company = Me.Company
                .Oem = Me.Oem
                .ProductName = Me.ProductName
                .ProductID = Me.ProductID
                .SerialNumber = Me.SerialNumber
                .ExternalIfMode = Me.ExternalIfMode
                ' Nested objects go through their own Copy, so the result does not share
                ' GeneralContact, UserContanct or Time with the source; a Nothing in any of these
                ' throws NullReferenceException here.
                .GeneralContact = Me.GeneralContact.Copy
                .UserContanct = Me.UserContanct.Copy
                .Time = Me.Time.Copy
                .GreekEnable = Me.GreekEnable
                .HebrewEnable = Me.HebrewEnable
                .MarketArea = Me.MarketArea
                .FaxMarketArea = Me.FaxMarketArea
                .Fls = Me.Fls
                .Type8K = Me.Type8K
                .Type16K = Me.Type16K
                ' VersionList is handled the same way, through CVersionCollection.Copy.
                .VersionList = Me.VersionList.Copy
                .DeviceID = Me.DeviceID
            End With

            Return instance

        End Function

        ''' <summary>「CDeviceGeneralInfo」クラスのインスタンスが保持する値と自身の保持する値を比較します</summary>
        Public Function Equals(ByVal objInfo As CDeviceGeneralInfo) As Boolean

            ' objInfo must not be Nothing, or the first member access through the With block
            ' throws NullReferenceException. This is an ordinary member taking a
            ' CDeviceGeneralInfo, so calls through an Object reference, such as those made by
            ' collections, reach Object.Equals instead.
            With objInfo
                ' String.Equals compares ordinally and is case-sensitive, so "Japan" and "japan"
                ' differ. A Nothing on the other side gives False, but a Nothing on this side
                ' throws.
                If (Me.Company.Equals(.Company) = False) Then
                    Return False
                End If
                If (Me.Oem.Equals(.Oem) = False) Then
                    Return False
                End If
                If (Me.ProductName.Equals(.ProductName) = False) Then
                    Return False
                End If
                If (Me.ProductID.Equals(.ProductID) = False) Then
                    Return False
                End If
                If (Me.SerialNumber.Equals(.SerialNumber) = False) Then
                    Return False
                End If
                If (Me.ExternalIfMode.Equals(.ExternalIfMode) = False) Then
                    Return False
                End If
                ' Nested objects are compared with their own Equals methods; for GeneralContact
                ' and UserContanct those compare each string field in turn.
                If (Me.GeneralContact.Equals(.GeneralContact) = False) Then
                    Return False
                End If
                If (Me.UserContanct.Equals(.UserContanct) = False) Then
                    Return False
                End If
                If (Me.Time.Equals(.Time) = False) Then
                    Return False
                End If
                If (Me.GreekEnable.Equals(.GreekEnable) = False) Then
                    Return False
                End If
                If (Me.HebrewEnable.Equals(.HebrewEnable) = False) Then
                    Return False
                End If
                If (Me.MarketArea.Equals(.MarketArea) = False) Then
                    Return False
                End If
                If (Me.FaxMarketArea.Equals(.FaxMarketArea) = False) Then
                    Return False
                End If
                If (Me.Fls.Equals(.Fls) = False) Then
                    Return False
                End If
                If (Me.Type8K.Equals(.Type8K) = False) Then
                    Return False
                End If
                If (Me.Type16K.Equals(.Type16K) = False) Then
                    Return False
                End If
                ' VersionList equality is whatever CVersionCollection.Equals defines for the two
                ' collections.
                If (Me.VersionList.Equals(.VersionList) = False) Then
                    Return False
                End If
                If (Me.DeviceID.Equals(.DeviceID) = False) Then
                    Return False
                End If
            End With

            ' Reached only when all eighteen comparisons above matched; the order of the checks
            ' decides only which mismatch stops the method first, not the result.
            Return True

        End Function

    End Class
End Namespace
