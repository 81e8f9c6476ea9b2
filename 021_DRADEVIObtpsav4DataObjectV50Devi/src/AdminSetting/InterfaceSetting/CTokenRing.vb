' Keeps six string settings for one token-ring interface entry and is marked for XML
' serialization; nothing is parsed or validated. Copy duplicates all six values into a new
' instance, and Equals compares them one by one with exact text matching. A copy therefore
' compares equal to its source until one of them is edited.
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting
    '/// <summary>
    '/// <para>TokenRing クラス定義</para>
    '/// <para>テーブルオブジェクト</para>
    '/// <para>作成日 2006/07/20</para>
    '/// </summary>
    <XmlType(Namespace:="DataObjectV50.Device.AdminSetting.InterfaceSetting")> _
    Public Class CTokenRing

#Region "Constructors"

        '/// <summary>
        '/// コンストラクタ
        '/// </summary>
        Public Sub New()
            ' All six fields start empty rather than Nothing, so Equals works on a new instance.
            myEnable = ""
            myType = ""
            myMacAddress = ""
            mySpeedConfig = ""
            myCurrentSpeed = ""
            myTimeOut = ""
        End Sub

#End Region


#Region "properties"

        '/// <summary>
        '/// プロパティー(Enable)
        '/// </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Private myEnable As String

        '/// <summary>
        '/// プロパティー(Type)
        '/// </summary>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property
        Private myType As String

        '/// <summary>
        '/// プロパティー(MacAddress)
        '/// </summary>
        Public Property MacAddress() As String
            Get
                Return myMacAddress
            End Get
            Set(ByVal Value As String)
                myMacAddress = Value
            End Set
        End Property
        ''' <summary>
        ''' Kept as plain text with no format check, so two addresses that differ only in separators
        ''' or letter case are unequal under Equals.
        ''' </summary>
        Private myMacAddress As String

        '/// <summary>
        '/// プロパティー(SpeedConfig)
        '/// </summary>
        Public Property SpeedConfig() As String
            Get
                Return mySpeedConfig
            End Get
            Set(ByVal Value As String)
                mySpeedConfig = Value
            End Set
        End Property
        ''' <summary>
        ''' SpeedConfig and CurrentSpeed are separate fields: Equals fails if only CurrentSpeed
        ''' differs, even when SpeedConfig matches.
        ''' </summary>
        Private mySpeedConfig As String

        '/// <summary>
        '/// プロパティー(CurrentSpeed)
        '/// </summary>
        Public Property CurrentSpeed() As String
            Get
                Return myCurrentSpeed
            End Get
            Set(ByVal Value As String)
                myCurrentSpeed = Value
            End Set
        End Property
        Private myCurrentSpeed As String

        '/// <summary>
        '/// プロパティー(TimeOut)
        '/// </summary>
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property
        Private myTimeOut As String

#End Region


#Region "public function"

        ''' <summary>
        ''' Strings are immutable, so sharing the references gives a copy independent of this
        ''' instance.
        ''' </summary>
        Public Overloads Function Copy() As CTokenRing
            Dim myCopyInstance As CTokenRing

            myCopyInstance = New CTokenRing()
            With myCopyInstance
                ' テーブルから取得した順に設定してください
                .Enable = Enable
                .Type = Type
                .MacAddress = MacAddress
                .SpeedConfig = SpeedConfig
                .CurrentSpeed = CurrentSpeed
                .TimeOut = TimeOut
            End With
            Return myCopyInstance
        End Function


        ''' <summary>
        ''' Checks the fields in Copy's order with ordinal String.Equals and returns False at the
        ''' first mismatch; for example, if CurrentSpeed is "10" on one side and "4" on the other,
        ''' the result is False even though the earlier four fields match. objInfo and this side's
        ''' fields must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTokenRing) As Boolean
            With objInfo
                ' テーブルから取得した順に設定してください
                If Enable.Equals(.Enable) = False Then Return False
                If Type.Equals(.Type) = False Then Return False
                If MacAddress.Equals(.MacAddress) = False Then Return False
                If SpeedConfig.Equals(.SpeedConfig) = False Then Return False
                If CurrentSpeed.Equals(.CurrentSpeed) = False Then Return False
                If TimeOut.Equals(.TimeOut) = False Then Return False

                Return True
            End With
        End Function

#End Region

    End Class
End Namespace
