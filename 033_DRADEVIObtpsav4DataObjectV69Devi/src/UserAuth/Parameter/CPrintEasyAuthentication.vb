' Settings container that combines an On/Off switch, a primary server setting, an alternative
' server setting and an edit flag kept out of the XML. New seeds Off, NotRegistered and fresh
' nested objects. Copy clones the switch and the flag and asks both nested settings to copy
' themselves. Equals compares the switch and both nested settings. IsEnable maps the switch string
' to a Boolean, while IsError and IsEdited classify the edit flag.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Network.Parameter
Namespace UserAuth.Parameter
    <XmlType("PrintEasyAuthentication")> _
    Public Class CPrintEasyAuthentication
        '関数(Function)	
        '●コンストラクタ	
        Public Sub New()
            Enable = COMMON_OFF
            ServerSetting = New CPrintEasyAuthServerSetting
            EditFlag = CEnumDefine.EEditFlag.NotRegistered
            ' Both nested settings are created here, and Copy and Equals call methods on them, so
            ' replacing either one with Nothing makes those calls throw.
            AlternativeServerSetting = New CPrintEasyAlternativeServerSetting
        End Sub
        '●コピーメソッド	
        Public Function Copy() As CPrintEasyAuthentication
            Dim cls As New CPrintEasyAuthentication
            With cls
                .Enable = Enable
                .ServerSetting = ServerSetting.Copy
                .EditFlag = EditFlag
                .AlternativeServerSetting = AlternativeServerSetting.Copy
            End With
            Return cls
        End Function
        '●等質メソッド	
        Public Overloads Function Equals(ByVal objInfo As CPrintEasyAuthentication) As Boolean
            With objInfo
                If Enable.Equals(.Enable) = False Then Return False
                If ServerSetting.Equals(.ServerSetting) = False Then Return False
                If AlternativeServerSetting.Equals(.AlternativeServerSetting) = False Then Return False
            End With
            Return True
        End Function

        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++		
        '定数(Constant)	
        '******************************************************************************	
        'デフォルト設定	
        '******************************************************************************	
        '定数	
        Private Const COMMON_ON As String = "On"
        ''' <summary>
        ''' These constants are Private here, unlike the Public copies in the alternative-server
        ''' classes, so code outside this class must write the literal text or use IsEnable.
        ''' </summary>
        Private Const COMMON_OFF As String = "Off"

        '変数(Property)	
        '------------------------------------------------------------------------------------	
        '　詳細設定	
        '------------------------------------------------------------------------------------	
        '●Enable	
        Private myEnable As String
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        '●サーバー設定	
        Private myServerSetting As CPrintEasyAuthServerSetting
        ''' <summary>
        ''' The explicit element name matches the property name, so the XML element is
        ''' ServerSetting.
        ''' </summary>
        <XmlElement(ElementName:="ServerSetting")>
        Public Property ServerSetting() As CPrintEasyAuthServerSetting
            Get
                Return myServerSetting
            End Get
            Set(ByVal Value As CPrintEasyAuthServerSetting)
                myServerSetting = Value
            End Set
        End Property
        '●代替サーバー設定	
        '代替サーバー設定追加 20130412 START
        Private myAlterNativeServerSetting As CPrintEasyAlternativeServerSetting
        '代替サーバー設定追加 20130412 START End
        Public Property AlternativeServerSetting() As CPrintEasyAlternativeServerSetting
            Get
                '代替サーバー設定追加 20130412 START
                Return myAlterNativeServerSetting
                '代替サーバー設定追加 20130412 END
            End Get
            Set(ByVal value As CPrintEasyAlternativeServerSetting)
                '代替サーバー設定追加 20130412 START
                myAlterNativeServerSetting = value
                '代替サーバー設定追加 20130412 END
            End Set
        End Property
        '変数(Xml Ignore)	
        '------------------------------------------------------------------------------------	
        '　詳細設定	
        '------------------------------------------------------------------------------------	
        '●Enable	
        <XmlIgnore>
        Public Property IsEnable() As Boolean
            Get
                ' An empty or Nothing Enable is rewritten to Off when read. The match after that
                ' is exact and case-sensitive, so "on" reads as False.
                If String.IsNullOrEmpty(myEnable) Then
                    myEnable = COMMON_OFF
                End If
                If myEnable.Equals(COMMON_ON) Then Return True Else Return False
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property

        '変数(ローカル)	
        '●登録状態(追加、変更、削除)	
        Private myEditFlag As CEnumDefine.EEditFlag
        ''' <summary>
        ''' Not serialized, so a deserialized object carries the NotRegistered value that New
        ''' assigns, because XmlSerializer constructs it through the parameterless constructor.
        ''' </summary>
        <XmlIgnore>
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return (myEditFlag)
            End Get
            Set(ByVal Value As CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
        End Property
        Public Function IsError() As Boolean
            '確認する	
            Select Case myEditFlag
                ' OnError and OnErrorDuplicate both report an error; every other flag, including
                ' Modified, returns False.
                Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return (True)
            End Select

            Return (False)
        End Function

        Public Function IsEdited() As Boolean
            '確認する	
            Select Case myEditFlag
                ' Only Modified counts as edited; NotRegistered and the error states return False.
                Case CEnumDefine.EEditFlag.Modified
                    Return (True)
            End Select

            Return (False)
        End Function
    End Class
End Namespace

