' Defines two option-data classes. CLoadingOption describes what is installed on a device: nested
' parameter objects for HDD, SSD, memory, duplex, ADF, input and output units and enabled card
' types, plus free-text flags, with On and Off provided as flag constants. It serializes under the
' XML type name Option and writes InputUnit and OutputUnit as Input and Output elements. Copy and
' Equals handle every member in one fixed order, and IsSupportHddFunction reads the Hdd and Ssd
' objects to decide HDD support. CSensor holds a single ColorSpace string that starts as
' "FullColor" and offers Copy, Equals and a color check.
Option Strict On
Option Explicit On
Option Infer Off

Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.DetailInfo.Parameter

Namespace AdminSetting.DetailInfo

    ''' <summary>
    ''' 装置オプション情報 クラス
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="Option")> _
    Public Class CLoadingOption

#Region "定数"
        ''' <summary>
        '''オン
        ''' </summary>
        Public Const Com_On As String = "On"

        ''' <summary>
        '''オフ
        ''' </summary>
        Public Const Com_Off As String = "Off"

#End Region

        ''' <summary>ハードディスクの有無</summary>
        Public Property Hdd() As New DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.DetailInfo.Parameter.CHdd

        'MC2232 2.Manage版 MC2232対応 2016.09.20 START
        ''' <summary>SSDの有無</summary>
        Public Property Ssd() As New DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.DetailInfo.Parameter.CSsd
        'MC2232 2.Manage版 MC2232対応 2016.09.20 END

        ''' <summary>メモリの有無</summary>
        Public Property Memory() As New DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.DetailInfo.Parameter.CMemory

        ''' <summary>両面の有無</summary>
        Public Property Duplex() As New DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.DetailInfo.Parameter.CDuplex

        ''' <summary>ADFの有無</summary>
        Public Property Adf() As New DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.DetailInfo.Parameter.CAdf

        ''' <summary>入力ユニットの有無</summary>
        <System.Xml.Serialization.XmlElementAttribute(elementname:="Input")>
        Public Property InputUnit() As New DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.DetailInfo.Parameter.CInputUnit

        ''' <summary>出力ユニットの有無</summary>
        <System.Xml.Serialization.XmlElementAttribute(elementname:="Output")>
        Public Property OutputUnit() As New DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.DetailInfo.Parameter.COutputUnit

        ''' <summary>
        ''' KMRDSの有無
        ''' </summary>
        Public Property Kmrds() As String = ""

        ''' <summary>
        ''' 外部トラック管理デバイスの有無
        ''' </summary>
        Public Property ExternalTrackManagementDevice() As String = ""

        ''' <summary>
        ''' 外部トラック管理デバイス専用キーカウンター制限機能の有無
        ''' </summary>
        Public Property KeyCounter() As String = ""

        ''' <summary>
        ''' カード認証デバイスの有無
        ''' </summary>
        Public Property CardAuthenticationDevice() As String = ""

        ''' <summary>
        ''' 生体認証デバイスの有無
        ''' </summary>
        Public Property BiometricAuthenticationDevice() As String = ""

        ''' <summary>
        ''' 追加デバイスを搭載されているか
        ''' </summary>
        Public Property LoadableDevice() As String = ""

        ''' <summary>
        ''' カード種類別　有効設定
        ''' </summary>
        ''' <remarks>PA設定値だけ保持する</remarks>
        <System.Xml.Serialization.XmlElementAttribute(elementname:="EnableCardType")>
        Public Property EnableCardType() As New DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.DetailInfo.Parameter.CEnableCardType

        ''' <summary>
        ''' 生体認証デバイス種類
        ''' </summary>
        Public Property BiometricAuthDeviceType() As String = ""

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' クラスコピー
        ''' </summary>
        Public Function Copy() As CLoadingOption

            'オブジェクト生成
            Dim myObj As New CLoadingOption

            ' With targets the new object, so each dotted name below sets the copy while the Me.
            ' names read the source.
            With myObj
                ' Nested parameter objects are copied through their own Copy methods. A Nothing
                ' member on this instance raises NullReferenceException here.
                .Hdd = Me.Hdd.Copy()
                'MC2232 2.Manage版 MC2232対応 2016.09.20 START
                .Ssd = Me.Ssd.Copy()
                'MC2232 2.Manage版 MC2232対応 2016.09.20 END
                .Memory = Me.Memory.Copy()
                .Duplex = Me.Duplex.Copy()
                'MC2276 2.Manage版_消費電力応対_№13 2016.10.04 START
                .Adf = Me.Adf.Copy()
                .InputUnit = Me.InputUnit.Copy()
                .OutputUnit = Me.OutputUnit.Copy()
                ' String flags are assigned directly, which shares the immutable strings.
                .Kmrds = Me.Kmrds
                'MC2276 2.Manage版_消費電力応対_№13 2016.10.04 END
                'MC3152 2.Manage版対応 2017.05.18 START
                .ExternalTrackManagementDevice = Me.ExternalTrackManagementDevice
                .KeyCounter = Me.KeyCounter
                'MC3152 2.Manage版対応 2017.05.18 END
                'MC9999 2.Manage版対応 2019.11.06
                .CardAuthenticationDevice = Me.CardAuthenticationDevice
                'MC9999 2.Manage版対応 2019.11.06
                'MC9999 2.Manage版追加対応 2019.11.19
                .BiometricAuthenticationDevice = Me.BiometricAuthenticationDevice
                'MC9999 2.Manage版追加対応 2019.11.19
                .LoadableDevice = Me.LoadableDevice
                ' EnableCardType.Copy without parentheses is the same call as Copy(). Its type's
                ' Copy decides how much of the card settings is duplicated.
                .EnableCardType = Me.EnableCardType.Copy
                'MC9999 BizHubDevice追加対応 2020.04.20
                .BiometricAuthDeviceType = Me.BiometricAuthDeviceType
            End With
            ' Every member added to the class needs a line here and a matching check in Equals, so
            ' that copies compare equal to their source.
            Return myObj
        End Function

        ''' <summary>
        ''' クラス比較
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CLoadingOption) As Boolean

            'Device備考情報要素項目に変更があるか
            With objInfo
                ' A Nothing argument raises NullReferenceException at the first member access. The
                ' checks follow the same order as Copy and stop at the first mismatch.
                If Not Me.Hdd.Equals(.Hdd) Then
                    Return False
                End If
                'MC2232 2.Manage版 MC2232対応 2016.09.20 START
                If Not Me.Ssd.Equals(.Ssd) Then
                    Return False
                End If
                'MC2232 2.Manage版 MC2232対応 2016.09.20 END
                If Not Me.Memory.Equals(.Memory) Then
                    Return False
                End If
                If Not Me.Duplex.Equals(.Duplex) Then
                    Return False
                End If
                'MC2276 2.Manage版_消費電力応対_№13 2016.10.04 START
                If Not Me.Adf.Equals(.Adf) Then
                    Return False
                End If
                ' InputUnit and OutputUnit are compared under their property names; their XML
                ' element names, Input and Output, play no part here.
                If Not Me.InputUnit.Equals(.InputUnit) Then
                    Return False
                End If
                If Not Me.OutputUnit.Equals(.OutputUnit) Then
                    Return False
                End If
                ' Flags are compared with ordinal, case-sensitive String.Equals, so "On" does not
                ' equal "on" even though Com_On is "On".
                If Not Me.Kmrds.Equals(.Kmrds) Then
                    Return False
                End If
                'MC2276 2.Manage版_消費電力応対_№13 2016.10.04 END
                'MC3152 2.Manage版対応 2017.05.18 START
                If Not Me.ExternalTrackManagementDevice.Equals(.ExternalTrackManagementDevice) Then
                    Return False
                End If
                If Not Me.KeyCounter.Equals(.KeyCounter) Then
                    ' KeyCounter and the other device flags below are plain strings, compared the
                    ' same way as Kmrds.
                    Return False
                End If
                'MC3152 2.Manage版対応 2017.05.18 END
                'MC9999 2.Manage版対応 2019.11.06
                If Not Me.CardAuthenticationDevice.Equals(.CardAuthenticationDevice) Then
                    Return False
                End If
                'MC9999 2.Manage版対応 2019.11.06
                'MC9999 2.Manage版追加対応 2019.11.19
                If Not Me.BiometricAuthenticationDevice.Equals(.BiometricAuthenticationDevice) Then
                    Return False
                End If
                'MC9999 2.Manage版追加対応 2019.11.19
                If Not Me.LoadableDevice.Equals(.LoadableDevice) Then
                    Return False
                End If
                ' Card-type settings are compared by CEnableCardType's own Equals.
                If Not Me.EnableCardType.Equals(.EnableCardType) Then
                    Return False
                End If
                'MC9999 BizHubDevice追加対応 2020.04.20
                If Not Me.BiometricAuthDeviceType.Equals(.BiometricAuthDeviceType) Then
                    Return False
                End If
            End With
            'すべて同じ内容だった場合
            Return True
        End Function
        ''' <summary>
        ''' HDDがサポートされているかを取得します
        ''' </summary>
        ''' <remarks>Hdd機能 or SSDが1G以下ならHDDサポート</remarks>
        Public Function IsSupportHddFunction() As Boolean

            'HDD機能搭載
            If Me.Hdd.IsInstalled Then

                ' An installed HDD settles the answer at once, and the SSD is not consulted.
                Return True
            End If

            'SSDサイズが1G以下
            If Me.Ssd.GetSsdType() = CSsd.SsdTypeEnum.Ssd1G Then

                ' Without an HDD, support comes only from the Ssd1G type. An SSD reporting Ssd1G
                ' yields True, while any other value returned by GetSsdType falls through to
                ' False.
                Return True
            End If

            ' Reached when no HDD is installed and the SSD type is anything other than Ssd1G.
            Return False
        End Function
    End Class

    ''' <summary>
    ''' Sensor
    ''' </summary>
    Public Class CSensor

#Region "定数宣言"

        '原稿読取:色基準
        '-------------------------SRC_XSD_GENERAL-------------------------
        ''' <summary> ColorSpace カラー </summary>
        Private Const COLORSPACE_COLOR As String = "FullColor"

#End Region

#Region "PublicProperty"

        ''' <summary>ColorSpace</summary>
        Private myColorSpace As String = COLORSPACE_COLOR
        ''' <summary>ColorSpace</summary>
        Public Property ColorSpace() As String
            Get
                ' Returns whatever was last stored, which may be Nothing or any string, not only
                ' the FullColor value.
                Return Me.myColorSpace
            End Get
            Set(ByVal value As String)
                ' There is no validation: any string, including Nothing, is accepted, and IsColor
                ' judges it later.
                Me.myColorSpace = value
            End Set
        End Property

#End Region

#Region "コンストラクタ"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

#End Region

#Region "Publicメソッド"

        ''' <summary>
        ''' ディープコピー
        ''' </summary>
        Public Function Copy() As CSensor

            'インスタンス生成
            Dim objP As New CSensor

            'プロパティを設定
            objP.ColorSpace = Me.ColorSpace

            'オブジェクト返却
            Return objP
        End Function

        ''' <summary>
        ''' 内容が一致するか判断します
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSensor) As Boolean

            '内容が異なれば、Falseを返却
            If Not Me.ColorSpace.Equals(objInfo.ColorSpace) Then
                ' ColorSpace differs under an ordinal, case-sensitive comparison. Unlike IsColor,
                ' this check dereferences Me.ColorSpace, so a Nothing value on this side raises
                ' NullReferenceException, and a Nothing argument also throws.
                Return False
            End If

            '内容が一致した場合、Trueを返却
            Return True
        End Function

        ''' <summary>
        ''' カラー対応かどうか
        ''' </summary>
        Public ReadOnly Property IsColor() As Boolean
            Get
                ' Nothing and empty are screened out first, so the comparison below never sees
                ' them.
                If Me.myColorSpace Is Nothing OrElse _
                   "".Equals(Me.myColorSpace) Then
                    Return False
                End If
                '猪名川　カラー搭載
                If COLORSPACE_COLOR.Equals(Me.myColorSpace) Then
                    ' Only an exact, case-sensitive match of "FullColor" counts, so "fullcolor" or
                    ' any other color space yields False. A new CSensor starts with "FullColor",
                    ' so it reports color until ColorSpace is changed.
                    Return True
                End If
                ' Any other non-empty value ends here.
                Return False
            End Get
        End Property
#End Region

    End Class

End Namespace
