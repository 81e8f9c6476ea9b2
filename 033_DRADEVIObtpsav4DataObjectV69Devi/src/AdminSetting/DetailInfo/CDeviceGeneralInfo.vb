' Carries a device's identity and regional settings: plain string fields that each default to "",
' nested objects for general contact, user contact, time and the version list, and public
' constants that spell out the accepted market-area, FLS, fax market-area and external interface
' mode values. Nothing in the class checks a property against those constants, so any string is
' stored as given. Copy rebuilds an instance field by field, sharing the immutable strings and
' calling Copy on each nested object. Equals walks the same 19 fields in the same order and stops
' at the first difference. The UserContanct property is written to XML as the element UserContact.
Option Strict On
Option Explicit On
Option Infer Off

Namespace AdminSetting.DetailInfo

    ''' <summary>
    ''' デバイスGeneral情報
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV69.Device.AdminSetting.DetailInfo")> _
    Public Class CDeviceGeneralInfo
#Region "定数宣言"


        'ユーザーインターフェース
        '国コード
        '**MarketAreaはJpaneseKeyBoardでも使用するため全てPublicに変更** 
        Public Const MarketArea_Japan As String = "Japan"
        ''' <summary>
        ''' These are the same strings as the first three MarketArea2 values, so a value taken from
        ''' either set compares equal under the ordinal, case-sensitive String.Equals used in
        ''' Equals.
        ''' </summary>
        Public Const MarketArea_NorthAmerica As String = "NorthAmerica"
        Public Const MarketArea_Europe As String = "Europe"

        'ユーザーインターフェース
        '国コード2
        Public Const MarketArea2_Japan As String = "Japan"
        ''' <summary>
        ''' MarketArea2 has eight strings: the three names shared with MarketArea, plus Others1 to
        ''' Others5, which MarketArea has no constants for.
        ''' </summary>
        Public Const MarketArea2_NorthAmerica As String = "NorthAmerica"
        Public Const MarketArea2_Europe As String = "Europe"
        Public Const MarketArea2_Others1 As String = "Others1"
        Public Const MarketArea2_Others2 As String = "Others2"
        Public Const MarketArea2_Others3 As String = "Others3"
        Public Const MarketArea2_Others4 As String = "Others4"
        Public Const MarketArea2_Others5 As String = "Others5"

        'ユーザーインターフェース
        'FLS
        Public Const Fls_Fls1 As String = "Fls1"
        ''' <summary>
        ''' Six FLS strings, Fls1 through Fls6. The Fls property is free text and is never checked
        ''' against them.
        ''' </summary>
        Public Const Fls_Fls2 As String = "Fls2"
        Public Const Fls_Fls3 As String = "Fls3"
        Public Const Fls_Fls4 As String = "Fls4"
        Public Const Fls_Fls5 As String = "Fls5"
        Public Const Fls_Fls6 As String = "Fls6"

        'FAX用国コード
        Public Const FaxMarketArea_JP As String = "JP"    '日本
        ''' <summary>
        ''' Fax codes are two-letter uppercase strings kept apart from the MarketArea names, so one
        ''' device may hold, for example, MarketArea "Europe" with FaxMarketArea "DE".
        ''' </summary>
        Public Const FaxMarketArea_AU As String = "AU"    '豪州
        Public Const FaxMarketArea_NZ As String = "NZ"    'ニュージーランド
        Public Const FaxMarketArea_EU As String = "EU"    '欧州(MP6085)
        Public Const FaxMarketArea_DE As String = "DE"    'ドイツ
        Public Const FaxMarketArea_GB As String = "GB"    'イギリス
        Public Const FaxMarketArea_FR As String = "FR"    'フランス
        Public Const FaxMarketArea_CH As String = "CH"    'スイス
        Public Const FaxMarketArea_NL As String = "NL"    'オランダ
        Public Const FaxMarketArea_BE As String = "BE"    'ベルギー
        Public Const FaxMarketArea_BR As String = "BR"    'ブラジル
        Public Const FaxMarketArea_AT As String = "AT"    'オーストリア
        Public Const FaxMarketArea_NO As String = "NO"    'ノルウェー
        Public Const FaxMarketArea_SE As String = "SE"    'スウェーデン
        Public Const FaxMarketArea_FI As String = "FI"    'フィンランド
        Public Const FaxMarketArea_IE As String = "IE"    'アイルランド(追加)
        Public Const FaxMarketArea_DK As String = "DK"    'デンマーク(追加)
        Public Const FaxMarketArea_IT As String = "IT"    'イタリア(追加)
        Public Const FaxMarketArea_ES As String = "ES"    'スペイン(追加)
        Public Const FaxMarketArea_PT As String = "PT"    'ポルトガル(追加)
        Public Const FaxMarketArea_PL As String = "PL"    'ポーランド(追加)
        Public Const FaxMarketArea_ZA As String = "ZA"    '南アフリカ
        Public Const FaxMarketArea_TW As String = "TW"    '台湾
        Public Const FaxMarketArea_SA As String = "SA"    'サウジアラビア
        Public Const FaxMarketArea_CN As String = "CN"    '中国(追加)
        Public Const FaxMarketArea_MY As String = "MY"    'マレーシア(追加)
        Public Const FaxMarketArea_SG As String = "SG"    'シンガポール(追加)
        Public Const FaxMarketArea_KR As String = "KR"    '韓国(追加)
        Public Const FaxMarketArea_US As String = "US"    '米国
        Public Const FaxMarketArea_CA As String = "CA"    'カナダ
        Public Const FaxMarketArea_AR As String = "AR"    'アルゼンチン
        Public Const FaxMarketArea_HK As String = "HK"    '香港
        Public Const FaxMarketArea_OT As String = "OT"    'その他
        'EOSR3_x_DO_PH4.1No.68_MC_レビュー_Redmine#53012「Version69_FaxMarketArea設定値追加」対応_20191217_ADD_START
        Public Const FaxMarketArea_VN As String = "VN"    'ベトナム
        ''' <summary>
        ''' VN, PH and RU come after the catch-all OT only in source order. Constants are used by
        ''' name, so their position has no effect.
        ''' </summary>
        Public Const FaxMarketArea_PH As String = "PH"    'フィリピン
        Public Const FaxMarketArea_RU As String = "RU"    'ロシア
        'EOSR3_x_DO_PH4.1No.68_MC_レビュー_Redmine#53012「Version69_FaxMarketArea設定値追加」対応_20191217_ADD_END

        ''' <summary>外部I/Fモード Mode1</summary>
        Public Const ExternalIfMode_MODE1 As String = "Mode1"

#End Region

        '1.~32.
        ''' <summary>1. 販売会社</summary>
        Public Property Company() As String = ""
        ''' <summary>2. OEM販売会社</summary>
        Public Property Oem() As String = ""
        ''' <summary>3. 製品名</summary>
        Public Property ProductName() As String = ""
        ''' <summary>4. 製品ID</summary>
        ''' <remarks>(CenterWS:"Product ID")</remarks>
        Public Property ProductID() As String = ""
        ''' <summary>5. シリアル番号</summary>
        Public Property SerialNumber() As String = ""
        ''' <summary>外部I/Fモード</summary>
        Public Property ExternalIfMode() As String = ""

        ''' <summary>13. 一般連絡先情報</summary>
        ''' <remarks>GeneralContact</remarks>
        Public Property GeneralContact() As New DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.DetailInfo.CGeneralContact
        ''' <summary>14. 定型user連絡先</summary>
        ''' <remarks>UserContact</remarks>
        <System.Xml.Serialization.XmlElementAttribute(elementname:="UserContact")> Public Property UserContanct() As New DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.DetailInfo.CUserContanct
        ''' <summary>15. time情報</summary>
        Public Property Time() As New DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CCommonTime

        'machine情報
        ''' <summary>ギリシャ語の有無</summary>
        ''' <remarks>On/Off</remarks>
        Public Property GreekEnable() As String = ""
        ''' <summary>ヘブライ語の有無</summary>
        ''' <remarks>On/Off</remarks>
        Public Property HebrewEnable() As String = ""

        'ユーザーインターフェース
        '国コード
        ''' <summary>国情報(機種依存部003)</summary>
        ''' <remarks>国コード</remarks>
        Public Property MarketArea() As String = ""
        '国コード2
        ''' <summary>国情報(機種依存部006)</summary>
        ''' <remarks>国コード2</remarks>
        Public Property MarketArea2() As String = ""
        'FAX用国
        ''' <summary>国情報(機種依存部007)</summary>
        ''' <remarks>Fax国コード</remarks>
        Public Property FaxMarketArea() As String = ""
        'FLS
        ''' <summary>国情報(機種依存部005)</summary>
        ''' <remarks>FLS</remarks>
        Public Property Fls() As String = ""

        ''' <summary>Type8K</summary>
        Public Property Type8K() As String = ""
        ''' <summary>Type16K</summary>
        Public Property Type16K() As String = ""

        'MC2248 2.Manage版削除 2016.11.01 START
        ''' <summary>x. バージョン一覧</summary>
        Public Property VersionList() As New DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.DetailInfo.CVersionCollection
        'MC2248 2.Manage版削除 2016.11.01 END


        '20. このデバイスのID（提示するため）．
        ''' <summary>デバイスID</summary>
        ''' <remarks>20.(CenterWS:"Device ID/DeviceID")
        '''          このデバイスのID（提示するため）．
        ''' </remarks>
        Public Property DeviceID() As String = ""

        'デフォルト値を設定
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' クラスのコンテンツコピー
        ''' </summary>
        Public Function Copy() As CDeviceGeneralInfo
            ' The new instance's defaults, including its freshly made nested objects, are all
            ' overwritten below, so the constructor's values never reach the caller.
            Dim objP As New CDeviceGeneralInfo
            With objP
                ' String assignments share the reference, which is enough because .NET strings
                ' cannot be changed in place.
                .Company = Company
                .Oem = Oem
                .ProductName = ProductName
                .ProductID = ProductID
                .SerialNumber = SerialNumber
                .ExternalIfMode = ExternalIfMode
                ' Nested objects go through their own Copy. CGeneralContact.Copy returns a new
                ' instance, so editing the copy's contact leaves the original untouched. If any of
                ' these three is Nothing on this instance, NullReferenceException is raised.
                .GeneralContact = GeneralContact.Copy()
                .UserContanct = UserContanct.Copy()
                .Time = Time.Copy()
                .GreekEnable = GreekEnable
                .HebrewEnable = HebrewEnable
                .MarketArea = MarketArea
                .MarketArea2 = MarketArea2
                .FaxMarketArea = FaxMarketArea
                .Fls = Fls
                .Type8K = Type8K
                .Type16K = Type16K
                ' VersionList.Copy is called without parentheses, which in Visual Basic is the
                ' same call as Copy().
                .VersionList = VersionList.Copy
                ' Every field added to the class needs a line here and a check in Equals;
                ' otherwise copies drop it and comparisons ignore it.
                .DeviceID = DeviceID
            End With
            Return objP
        End Function

        ''' <summary>
        ''' コンテンツのすべて = 演算子比較
        ''' </summary>
        ''' <param name="objInfo">比較オブジェクト</param>
        ''' <returns>True=すべて一致
        '''          False=一部不一致</returns>
        Public Overloads Function Equals(ByVal objInfo As CDeviceGeneralInfo) As Boolean
            ' A Nothing argument raises NullReferenceException at the first member access instead
            ' of returning False.
            With objInfo
                ' String.Equals is ordinal and case-sensitive, so "On" and "on" differ. A Nothing
                ' on this side throws, while a Nothing on the other side, with a value here,
                ' returns False.
                If Not Me.Company.Equals(.Company) Then
                    Return False
                End If
                If Not Me.Oem.Equals(.Oem) Then
                    Return False
                End If
                If Not Me.ProductName.Equals(.ProductName) Then
                    Return False
                End If
                If Not Me.ProductID.Equals(.ProductID) Then
                    Return False
                End If
                If Not Me.SerialNumber.Equals(.SerialNumber) Then
                    Return False
                End If
                If Not Me.ExternalIfMode.Equals(.ExternalIfMode) Then
                    Return False
                End If

                ' Delegates to CGeneralContact.Equals, which compares all ten of its strings.
                If Not Me.GeneralContact.Equals(.GeneralContact) Then
                    Return False
                End If

                ' UserContanct and Time are compared by their own types' Equals overloads.
                If Not Me.UserContanct.Equals(.UserContanct) Then
                    Return False
                End If
                If Not Me.Time.Equals(.Time) Then
                    Return False
                End If
                If Not Me.GreekEnable.Equals(.GreekEnable) Then
                    Return False
                End If
                If Not Me.HebrewEnable.Equals(.HebrewEnable) Then
                    Return False
                End If
                ' The four region fields below are compared as plain strings. A value outside the
                ' constant sets is stored, copied and compared like any other.
                If Not Me.MarketArea.Equals(.MarketArea) Then
                    Return False
                End If
                If Not Me.MarketArea2.Equals(.MarketArea2) Then
                    Return False
                End If
                If Not Me.FaxMarketArea.Equals(.FaxMarketArea) Then
                    Return False
                End If
                If Not Me.Fls.Equals(.Fls) Then
                    Return False
                End If
                ' Type8K and Type16K are compared as opaque strings, the same way as the other
                ' flags.
                If Not Me.Type8K.Equals(.Type8K) Then
                    Return False
                End If
                If Not Me.Type16K.Equals(.Type16K) Then
                    Return False
                End If

                'MC2248 2.Manage版削除 2016.11.01 START
                If Not Me.VersionList.Equals(.VersionList) Then
                    Return False
                End If
                'MC2248 2.Manage版削除 2016.11.01 END

                If Not Me.DeviceID.Equals(.DeviceID) Then
                    Return False
                End If
            End With
            ' Reached only when all 19 fields match. The checks run in the same order as Copy
            ' assigns them.
            Return True
        End Function

    End Class

End Namespace
