' Holds custom pattern settings for user authentication: a function-selection block, separate
' CCustomPatternSetting objects for copy and scan patterns, and a per-user pattern flag stored as
' the string On or Off. The constructor creates every nested object and sets the flag to Off, so
' Copy and Equals can call into them directly. Copy clones each nested object through its own
' Copy, and Equals compares the same four members in order. IsEveryUserPatternEnable gives a
' Boolean view of the flag and is left out of XML.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter

Namespace UserAuth
    Public Class CAuthCustomPatternSetting
        ''' <summary>共通定数ON</summary>
        Public Const COMMON_ON As String = "On"
        ''' <summary>共通定数OFF</summary>
        Public Const COMMON_OFF As String = "Off"

#Region "Field"
        ''' <summary>機能選択 設定 </summary>
        Private mySelect As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CPatternSettingSelect
        ''' <summary>カスタムパターン コピー 設定 </summary>
        Private myCopyCustomPattern As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CCustomPatternSetting
        ''' <summary>カスタムパターン 送信 設定 </summary>
        Private myScanCustomPattern As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CCustomPatternSetting

        ''' <summary>利用者別カスタムパターン機能 使用/未使用文字列保持用</summary>
        Private myEveryUserPatternEnable As String
#End Region

#Region "Property"
        ''' <summary>機能選択する情報</summary>
        <XmlElement(ElementName:="Select")> _
        Public Property SelectData() As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CPatternSettingSelect
            Get
                ' Serialized as element Select even though the property is named SelectData.
                ' Changing the ElementName changes the XML shape, while renaming the property does
                ' not.
                Return mySelect
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CPatternSettingSelect)
                mySelect = Value
            End Set
        End Property

        ''' <summary>カスタムパターン コピー 設定</summary>
        <XmlElement(ElementName:="CopyCustomPattern")> _
        Public Property CopyCustomPattern() As CCustomPatternSetting
            Get
                ' CopyCustomPattern and ScanCustomPattern share a type but are separate instances,
                ' created and cloned separately. Edits to one reach the other only if a setter
                ' assigns the same object to both.
                Return myCopyCustomPattern
            End Get
            Set(ByVal Value As CCustomPatternSetting)
                myCopyCustomPattern = Value
            End Set
        End Property

        ''' <summary>カスタムパターン 送信 設定</summary>
        <XmlElement(ElementName:="ScanCustomPattern")> _
        Public Property ScanCustomPattern() As CCustomPatternSetting
            Get
                Return myScanCustomPattern
            End Get
            Set(ByVal Value As CCustomPatternSetting)
                myScanCustomPattern = Value
            End Set
        End Property

        ''' <summary>利用者別カスタムパターン機能 使用/未使用文字列保持用</summary>
        Public Property EveryUserPatternEnable() As String
            Get
                ' No normalization happens here: Nothing assigned through this setter stays
                ' Nothing and makes Equals throw.
                Return Me.myEveryUserPatternEnable
            End Get
            Set(ByVal Value As String)
                Me.myEveryUserPatternEnable = Value
            End Set
        End Property
#End Region

#Region "Constracter"
        ''' <summary>
        ''' オブジェクトの初期化を行う
        ''' </summary>
        Public Sub New()
            ' These defaults keep every member non-Nothing on a new object, with the flag starting
            ' at Off.
            mySelect = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CPatternSettingSelect
            myCopyCustomPattern = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CCustomPatternSetting
            myScanCustomPattern = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CCustomPatternSetting
            myEveryUserPatternEnable = COMMON_OFF
        End Sub
#End Region

#Region "Method"
        ''' <summary>
        ''' コピーの作成
        ''' </summary>
        ''' <returns></returns>
        Public Function Copy() As CAuthCustomPatternSetting
            ' Each nested object is cloned, so the copy shares no nested settings object with this
            ' instance. The flag string is assigned directly.
            Dim objExp As CAuthCustomPatternSetting = New CAuthCustomPatternSetting()
            objExp.SelectData = Me.SelectData.Copy()
            objExp.CopyCustomPattern = Me.CopyCustomPattern.Copy()
            objExp.ScanCustomPattern = Me.ScanCustomPattern.Copy()
            objExp.EveryUserPatternEnable = Me.EveryUserPatternEnable

            Return objExp
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CAuthCustomPatternSetting) As Boolean
            ' Compares SelectData, CopyCustomPattern, ScanCustomPattern and then the flag,
            ' returning False at the first difference. objInfo must not be Nothing.
            Dim objExp As CAuthCustomPatternSetting = objInfo
            If Me.SelectData.Equals(objExp.SelectData) = False Then Return False
            If Me.CopyCustomPattern.Equals(objExp.CopyCustomPattern) = False Then Return False
            If Me.ScanCustomPattern.Equals(objExp.ScanCustomPattern) = False Then Return False
            ' The flag is compared with String.Equals, so case matters: "on" and "On" differ.
            If Me.EveryUserPatternEnable.Equals(objExp.EveryUserPatternEnable) = False Then Return False

            objExp = Nothing
            Return True
        End Function

        <XmlIgnore()> _
        Public Property IsEveryUserPatternEnable() As Boolean
            Get
                ' Uses the VB = operator rather than Equals, so a Nothing field is treated like an
                ' empty string and returns False without throwing. Unlike CAuthCapability, this
                ' getter does not rewrite Nothing or empty to Off.
                If (Me.myEveryUserPatternEnable = COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Stores only On or Off, the two strings the getter and the string property
                ' expect.
                If (value = True) Then
                    Me.myEveryUserPatternEnable = COMMON_ON
                Else
                    Me.myEveryUserPatternEnable = COMMON_OFF
                End If
            End Set
        End Property
#End Region
    End Class
End Namespace
