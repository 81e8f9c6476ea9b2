' Holds the box configuration as a three-level tree. The top object has a system part and a
' regular part. The regular part is split into relay, user and bulletin-board settings, and each
' setting holds the current and maximum box counts as strings. Every constructor creates its
' children, so a new tree has no Nothing members and Copy and Equals can walk it directly. Copy
' rebuilds the tree top-down through each child's Copy, and Equals compares the same children in
' the same order, returning False at the first mismatch. The XmlType attributes place all three
' types in one XML namespace for serialization.
Namespace Box

    ''' <summary>
    ''' Boxコンフィグレーションの内容を保持するクラス
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV71.Device.Box")> _
    Public Class CBoxConfigurationInfo

#Region " Public Method "

        ''' <summary>
        ''' この関数は オブジェクトの複製を取ります.
        ''' </summary>
        ''' <returns>CBoxConfigurationInfoオブジェクト</returns>
        Public Function Copy() As CBoxConfigurationInfo
            ' The constructor's fresh children are replaced by copies of this object's children,
            ' so the result shares no child objects.
            Dim objNewObject As New CBoxConfigurationInfo

            ' Both children must be non-Nothing. The constructor ensures this unless a setter has
            ' stored Nothing.
            objNewObject.SystemBoxConfiguration = Me.SystemBoxConfiguration.Copy
            objNewObject.BoxConfiguration = Me.BoxConfiguration.Copy

            Return objNewObject
        End Function

        ''' <summary>
        ''' この関数は オブジェクトが一致するか調べます.
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True：一致，False：不一致</returns>
        Public Function Equals(ByVal objInfo As CBoxConfigurationInfo) As Boolean
            ' The argument must not be Nothing. The system part is compared before the regular
            ' part.
            With objInfo
                If Not (Me.SystemBoxConfiguration.Equals(.SystemBoxConfiguration)) Then
                    Return False
                End If
                If Not (Me.BoxConfiguration.Equals(.BoxConfiguration)) Then
                    Return False
                End If
            End With
            Return True
        End Function

#End Region

#Region " Public Property "

        ''' <summary>
        ''' システムBoxコンフィグレーション
        ''' </summary>
        Private mySystemBoxConfiguration As CSystemBoxConfiguration
        ''' <summary>
        ''' The setter stores the given object as is, so the caller keeps a shared reference. Use
        ''' Copy first to keep them separate.
        ''' </summary>
        Public Property SystemBoxConfiguration() As CSystemBoxConfiguration
            Get
                Return Me.mySystemBoxConfiguration
            End Get
            Set(ByVal Value As CSystemBoxConfiguration)
                Me.mySystemBoxConfiguration = Value
            End Set
        End Property
        ''' <summary>
        ''' Boxコンフィグレーション
        ''' </summary>
        Private myBoxConfiguration As CBoxConfiguration
        Public Property BoxConfiguration() As CBoxConfiguration
            Get
                Return Me.myBoxConfiguration
            End Get
            Set(ByVal Value As CBoxConfiguration)
                Me.myBoxConfiguration = Value
            End Set
        End Property

#End Region

#Region " Constructors "

        ''' <summary>
        ''' コンストラクタです.
        ''' </summary>
        ''' -----------------------------------------------------------
        Public Sub New()
            ' Creating both children here lets Copy and Equals call into them without Nothing
            ' checks.
            Me.mySystemBoxConfiguration = New CSystemBoxConfiguration
            Me.myBoxConfiguration = New CBoxConfiguration
        End Sub
#End Region
    End Class

    ''' <summary>
    ''' Boxコンフィグレーションの内容を保持するクラス
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV71.Device.Box")> _
    Public Class CBoxConfiguration

#Region " Public Method "

        ''' <summary>
        ''' この関数は オブジェクトの複製を取ります.
        ''' </summary>
        ''' <returns>CBoxConfigurationオブジェクト</returns>
        Public Function Copy() As CBoxConfiguration
            Dim objNewObject As New CBoxConfiguration

            ' The relay, user and bulletin-board settings are each copied separately, so changing
            ' one count in the copy leaves the source untouched.
            objNewObject.Relay = Me.Relay.Copy
            objNewObject.User = Me.User.Copy
            objNewObject.BulletinBoard = Me.BulletinBoard.Copy

            Return objNewObject
        End Function

        ''' <summary>
        ''' この関数は オブジェクトが一致するか調べます.
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True：一致，False：不一致</returns>
        Public Function Equals(ByVal objInfo As CBoxConfiguration) As Boolean
            ' Checks relay, then user, then bulletin board. The argument must not be Nothing.
            With objInfo
                If Not (Me.Relay.Equals(.Relay)) Then
                    Return False
                End If
                If Not (Me.User.Equals(.User)) Then
                    Return False
                End If
                If Not (Me.BulletinBoard.Equals(.BulletinBoard)) Then
                    Return False
                End If
            End With
            Return True
        End Function

#End Region

#Region " Public Property "

        ''' <summary>
        ''' リレーBox
        ''' </summary>
        Private myRelay As CBoxConfigurationSetting
        ''' <summary>
        ''' All three box-kind properties use the same setting type. One setting object assigned to
        ''' two of them would be shared between them.
        ''' </summary>
        Public Property Relay() As CBoxConfigurationSetting
            Get
                Return Me.myRelay
            End Get
            Set(ByVal Value As CBoxConfigurationSetting)
                Me.myRelay = Value
            End Set
        End Property

        ''' <summary>
        ''' ユーザーBox
        ''' </summary>
        Private myUser As CBoxConfigurationSetting
        Public Property User() As CBoxConfigurationSetting
            Get
                Return Me.myUser
            End Get
            Set(ByVal Value As CBoxConfigurationSetting)
                Me.myUser = Value
            End Set
        End Property


        ''' <summary>
        ''' 掲示板Box
        ''' </summary>
        Private myBulletinBoard As CBoxConfigurationSetting
        Public Property BulletinBoard() As CBoxConfigurationSetting
            Get
                Return Me.myBulletinBoard
            End Get
            Set(ByVal Value As CBoxConfigurationSetting)
                Me.myBulletinBoard = Value
            End Set
        End Property

#End Region

#Region " Constructors "

        ''' <summary>
        ''' コンストラクタです.
        ''' </summary>
        ''' -----------------------------------------------------------
        Public Sub New()
            ' Creates three separate instances rather than one shared setting, so the three box
            ' kinds can hold different counts.
            Me.myRelay = New CBoxConfigurationSetting
            Me.myUser = New CBoxConfigurationSetting
            Me.myBulletinBoard = New CBoxConfigurationSetting
        End Sub
#End Region
    End Class

    ''' <summary>
    ''' Boxコンフィグレーションの内容を保持するクラス
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV71.Device.Box")> _
    Public Class CBoxConfigurationSetting

#Region " Public Method "

        ''' <summary>
        ''' この関数は オブジェクトの複製を取ります.
        ''' </summary>
        ''' <returns>CBoxConfigurationSettingオブジェクト</returns>
        Public Function Copy() As CBoxConfigurationSetting
            Dim objNewObject As New CBoxConfigurationSetting

            ' Both counts are strings, so assigning them copies the value in effect. No parsing or
            ' range check is done.
            objNewObject.NumberOfBox = Me.NumberOfBox
            objNewObject.MaxNumberOfBox = Me.MaxNumberOfBox

            Return objNewObject
        End Function

        ''' <summary>
        ''' この関数は オブジェクトが一致するか調べます.
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True：一致，False：不一致</returns>
        Public Function Equals(ByVal objInfo As CBoxConfigurationSetting) As Boolean
            ' Counts are compared as text with ordinal String.Equals, so "5" and "05" are unequal
            ' even though they name the same number. NumberOfBox and MaxNumberOfBox must not be
            ' Nothing on this object.
            With objInfo
                If Not (Me.NumberOfBox.Equals(.NumberOfBox)) Then
                    Return False
                End If
                If Not (Me.MaxNumberOfBox.Equals(.MaxNumberOfBox)) Then
                    Return False
                End If
            End With
            Return True
        End Function

#End Region

#Region " Public Property "

        ''' <summary>
        ''' Box数
        ''' </summary>
        Private myNumberOfBox As String
        ''' <summary>
        ''' The count is text, not a number, and is not checked against MaxNumberOfBox. Any string
        ''' is accepted.
        ''' </summary>
        Public Property NumberOfBox() As String
            Get
                Return Me.myNumberOfBox
            End Get
            Set(ByVal Value As String)
                Me.myNumberOfBox = Value
            End Set
        End Property
        ''' <summary>
        ''' 最大Box数
        ''' </summary>
        Private myMaxNumberOfBox As String
        Public Property MaxNumberOfBox() As String
            Get
                Return Me.myMaxNumberOfBox
            End Get
            Set(ByVal Value As String)
                Me.myMaxNumberOfBox = Value
            End Set
        End Property
#End Region

#Region " Constructors "

        ''' <summary>
        ''' コンストラクタです.
        ''' </summary>
        ''' -----------------------------------------------------------
        Public Sub New()
            ' Both counts start empty rather than Nothing so that Equals and Copy work on a fresh
            ' object. An empty count is not the same value as "0".
            Me.myNumberOfBox = ""
            Me.myMaxNumberOfBox = ""

        End Sub
#End Region
    End Class

End Namespace
