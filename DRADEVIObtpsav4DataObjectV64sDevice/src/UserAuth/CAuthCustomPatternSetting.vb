' Holds the custom pattern settings for user authentication: a selection object, one custom
' pattern for copy, one for scan, and an every-user enable switch kept as On/Off text. Copy builds
' a new instance from each sub-object's own Copy. Equals compares the four parts in turn, and
' IsEveryUserPatternEnable maps the switch text to a Boolean outside XML.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.UserAuth.Parameter

Namespace UserAuth
	''' <summary>
	''' Customパターン設定データクラス
	''' </summary>
	Public Class CAuthCustomPatternSetting
#Region "●変数●"
        Private mySelect As CPatternSettingSelect = New CPatternSettingSelect
        Private myCopyCustomPattern As CCustomPatternSetting = New CCustomPatternSetting
        Private myScanCustomPattern As CCustomPatternSetting = New CCustomPatternSetting
        ''' <summary>
        ''' Starts as Off, so a new instance has the every-user pattern switched off until it is
        ''' set.
        ''' </summary>
        Private myEveryUserPatternEnable As String = COMMON_OFF
#End Region
#Region "●定数●"
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
#End Region
#Region "●プロパティ●"
        ''' <summary>
        ''' The XmlElement names fix the XML tags, so SelectData is written as Select, and renaming
        ''' a property does not change the XML.
        ''' </summary>
        <XmlElement(ElementName:="Select")>
        Public Property SelectData() As CPatternSettingSelect
            Get
                Return mySelect
            End Get
            Set(ByVal Value As CPatternSettingSelect)
                mySelect = Value
            End Set
        End Property
        <XmlElement(ElementName:="CopyCustomPattern")>
        Public Property CopyCustomPattern() As CCustomPatternSetting
            Get
                Return myCopyCustomPattern
            End Get
            Set(ByVal Value As CCustomPatternSetting)
                myCopyCustomPattern = Value
            End Set
        End Property
        <XmlElement(ElementName:="ScanCustomPattern")>
        Public Property ScanCustomPattern() As CCustomPatternSetting
            Get
                Return myScanCustomPattern
            End Get
            Set(ByVal Value As CCustomPatternSetting)
                myScanCustomPattern = Value
            End Set
        End Property
        Public Property EveryUserPatternEnable() As String
            Get
                Return myEveryUserPatternEnable
            End Get
            Set(ByVal Value As String)
                myEveryUserPatternEnable = Value
            End Set
        End Property
#End Region
#Region "●コンストラクタ●"
        Public Sub New()

        End Sub
#End Region
#Region "●メソッド●"
        Public Function Copy() As CAuthCustomPatternSetting
            Dim newObj As New CAuthCustomPatternSetting
            With newObj
                ' The three sub-objects must not be Nothing here, because their Copy is called
                ' directly.
                .SelectData = SelectData.Copy
                .CopyCustomPattern = CopyCustomPattern.Copy
                .ScanCustomPattern = ScanCustomPattern.Copy
                .EveryUserPatternEnable = EveryUserPatternEnable
            End With
            Return newObj
        End Function
        ''' <summary>
        ''' objInfo must not be Nothing; the checks stop at the first differing part, and the switch
        ''' text is compared ordinally and case-sensitively.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAuthCustomPatternSetting) As Boolean
            With objInfo
                If Not SelectData.Equals(.SelectData) Then Return False
                If Not CopyCustomPattern.Equals(.CopyCustomPattern) Then Return False
                If Not ScanCustomPattern.Equals(.ScanCustomPattern) Then Return False
                If Not EveryUserPatternEnable.Equals(.EveryUserPatternEnable) Then Return False
                Return True
            End With
        End Function

#End Region
#Region "拡張プロパティ"
		<XmlIgnore()>
        Public Property IsEveryUserPatternEnable() As Boolean
            Get
                ' Uses VB's = operator, so Nothing counts as empty and reads False instead of
                ' throwing; only the exact text On gives True.
                If myEveryUserPatternEnable = COMMON_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter writes only On or Off, which keeps the text form within the two
                ' constants.
                If value Then
                    myEveryUserPatternEnable = COMMON_ON
                Else
                    myEveryUserPatternEnable = COMMON_OFF
                End If
            End Set
        End Property
#End Region
    End Class
End Namespace
