' Defines the serializable settings objects for boxes: a box's category, type and attribute;
' counts per box type; document counts per function; and a creation record, all placed in the XML
' namespace given by the XmlType attributes. CBoxConfigurationInfo is the top of the tree, holding
' a CSystemBoxConfiguration of five function settings and a CBoxConfiguration of three box-type
' settings. Every class follows one pattern: Copy builds a new instance and fills it field by
' field, calling Copy on nested objects. Equals compares field by field in declaration order and
' returns False at the first difference.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common

Namespace Box

	'*****************************************************************************
	'*　機能：ボックス種別情報
	'*****************************************************************************
	<XmlType(Namespace:="DataObjectV5211.Device.Box")> _
	Public Class CBoxAttribute

		''' <summary>
		''' Values offered for Attribute. The setter accepts any text, and Equals compares the whole
		''' string exactly.
		''' </summary>
		Public Const Attribute_Private As String = "Private"
		Public Const Attribute_Public As String = "Public"
		''' <summary>
		''' Combined values are single strings of their own, such as "GroupAndPublic", not built
		''' from two separate values, so a check for one part must compare against every combined
		''' spelling that contains it.
		''' </summary>
		Public Const Attribute_PrivateAndPublic As String = "PrivateAndPublic"
		Public Const Attribute_AllAttribute As String = "AllAttribute"
        Public Const Attribute_Group As String = "Group"
        Public Const Attribute_GroupAndPublic As String = "GroupAndPublic"
        Public Const Attribute_GroupAndPrivate As String = "GroupAndPrivate"

		''' <summary>
		''' Values offered for BoxType. The constructor starts with BoxType_User.
		''' </summary>
		Public Const BoxType_User As String = "User"
		Public Const BoxType_Relay As String = "Relay"
		Public Const BoxType_BulletinBoard As String = "BulletinBoard"

#Region "Field"

        '----------------------------------------------
		' Category
		'----------------------------------------------
		Private myCategory As String
		''' <summary>
		''' Category, BoxType and Attribute have no initializer, but the constructor fills all
		''' three, so a new instance has no Nothing field for Equals to hit.
		''' </summary>
		Public Property Category() As String
			Get
				Return myCategory
			End Get
			Set(ByVal Value As String)
				myCategory = Value
			End Set
		End Property

		'----------------------------------------------
		' BoxType
		'----------------------------------------------
		Private myBoxType As String
		Public Property BoxType() As String
			Get
				Return myBoxType
			End Get
			Set(ByVal Value As String)
				myBoxType = Value
			End Set
		End Property

		'----------------------------------------------
		' Attribute
		'----------------------------------------------
		Private myAttribute As String
		Public Property Attribute() As String
			Get
				Return myAttribute
			End Get
			Set(ByVal Value As String)
				myAttribute = Value
			End Set
		End Property


#End Region

        '----------------------------------------------
        ' Constructor
        ' Create a new instance
        '----------------------------------------------
        Public Sub New()
            ' Defaults are Category "Functional", BoxType "User" and Attribute "Public".
            ' XmlSerializer creates objects through this parameterless constructor, so elements
            ' missing from the input keep these values.
            myCategory = "Functional"
            myBoxType = BoxType_User
            myAttribute = Attribute_Public
        End Sub

		'****************************************************************************
		' Copy インスタンスのコピーを作成するメソッド
		'
		' In：なし
		' Ret：コピーされたインスタンス
		'****************************************************************************
		Public Function Copy() As CBoxAttribute

			' CopyTo a new instance 
			Dim instance As New CBoxAttribute

			' All three members are strings, so copying them by assignment is enough.
			With instance
				.Category = Category
				.BoxType = BoxType
				.Attribute = Attribute
			End With

			' return new instance
			Return instance
		End Function

		''' <summary>
		''' Compares Category, BoxType and Attribute in that order and stops at the first
		''' difference. A Nothing argument throws when its Category is read.
		''' </summary>
		Public Function Equals(ByVal objInfo As CBoxAttribute) As Boolean
			With objInfo
				' Exact text comparison: "public" does not equal Attribute_Public.
				If Not (Me.Category.Equals(.Category)) Then
					Return False
				End If
				If Not (Me.BoxType.Equals(.BoxType)) Then
					Return False
				End If
				If Not (Me.Attribute.Equals(.Attribute)) Then
					Return False
				End If
			End With

			Return True
		End Function


	End Class

	'*****************************************************************************
	'*　機能：ボックス設定情報
	'*****************************************************************************
	<XmlType(Namespace:="DataObjectV5211.Device.Box")> _
	Public Class CBoxConfiguration

#Region "Field"

		'----------------------------------------------
		' Relay
		'----------------------------------------------
        Private myRelay As New CBoxConfigurationSetting
		''' <summary>
		''' The three settings are created with the object, so Copy and Equals can call into them
		''' directly. Assigning Nothing to any of them makes those calls throw.
		''' </summary>
		Public Property Relay() As CBoxConfigurationSetting
			Get
				Return myRelay
			End Get
            Set(ByVal Value As CBoxConfigurationSetting)
				myRelay = Value
			End Set
		End Property

		'----------------------------------------------
		' User
		'----------------------------------------------
        Private myUser As New CBoxConfigurationSetting
		Public Property User() As CBoxConfigurationSetting
			Get
				Return myUser
			End Get
            Set(ByVal Value As CBoxConfigurationSetting)
				myUser = Value
			End Set
		End Property

		'----------------------------------------------
		' BulletinBoard
		'----------------------------------------------
        Private myBulletinBoard As New CBoxConfigurationSetting
		Public Property BulletinBoard() As CBoxConfigurationSetting
			Get
				Return myBulletinBoard
			End Get
            Set(ByVal Value As CBoxConfigurationSetting)
				myBulletinBoard = Value
			End Set
		End Property


#End Region

        '----------------------------------------------
        ' Constructor
        ' Create a new instance
        '----------------------------------------------
        Public Sub New()
            ' BodyAction:
            ' This constructor currently does nothing.
        End Sub

	    '****************************************************************************
	    ' Copy インスタンスのコピーを作成するメソッド
	    '
	    ' In：なし
	    ' Ret：コピーされたインスタンス
	    '****************************************************************************
	    Public Function Copy() As CBoxConfiguration

		    ' CopyTo a new instance 
		    Dim instance As New CBoxConfiguration

		    With instance
                ' Each setting is copied through CBoxConfigurationSetting.Copy, which creates a
                ' new object with the same strings, so the copy shares no setting with this
                ' instance.
                .Relay = Relay.Copy()
                .User = User.Copy()
                .BulletinBoard = BulletinBoard.Copy()
		    End With

		    ' return new instance
		    Return instance
		    End Function

		''' <summary>
		''' Relay, User and BulletinBoard are compared in turn, and the first difference decides.
		''' The argument must not be Nothing.
		''' </summary>
		Public Function Equals(ByVal objInfo As CBoxConfiguration) As Boolean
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
	End Class

	'*****************************************************************************
	'*　機能：ボックス説定数がキャッシュするデータ（カテゴリ分け番号8見）
	'*****************************************************************************
    <XmlType(Namespace:="DataObjectV5211.Device.Box")> _
    Public Class CBoxConfigurationInfo
#Region "Field"

        '----------------------------------------------
        ' SystemBoxConfiguration
        '----------------------------------------------
        Private mySystemBoxConfiguration As New CSystemBoxConfiguration
        ''' <summary>
        ''' SystemBoxConfiguration and BoxConfiguration both start as new objects whose own members
        ''' are also pre-created, so a fresh instance can be copied or compared without any setup.
        ''' </summary>
        Public Property SystemBoxConfiguration() As CSystemBoxConfiguration
            Get
                Return mySystemBoxConfiguration
            End Get
            Set(ByVal Value As CSystemBoxConfiguration)
                mySystemBoxConfiguration = Value
            End Set
        End Property

        '----------------------------------------------
        ' BoxConfiguration
        '----------------------------------------------
        Private myBoxConfiguration As New CBoxConfiguration
        Public Property BoxConfiguration() As CBoxConfiguration
            Get
                Return myBoxConfiguration
            End Get
            Set(ByVal Value As CBoxConfiguration)
                myBoxConfiguration = Value
            End Set
        End Property

#End Region

        '----------------------------------------------
        ' Constructor
        ' Create a new instance
        '----------------------------------------------
        Public Sub New()
        End Sub

        '****************************************************************************
        '*　機能：オブジェクトのコピーを作成するメソッド
        '*　引数：なし
        '*　戻値：複製されたオブジェクト
        '****************************************************************************
        Public Function Copy() As CBoxConfigurationInfo

            ' instance new copy
            Dim instance As New CBoxConfigurationInfo

            With instance
                ' Both halves are deep-copied through the Copy methods of CSystemBoxConfiguration
                ' and CBoxConfiguration, down to their string-valued settings.
                .SystemBoxConfiguration = SystemBoxConfiguration.Copy()
                .BoxConfiguration = BoxConfiguration.Copy()
            End With

            ' return new instance
            Return instance
        End Function

        '****************************************************************************
        '*　機能：オブジェクトの等価演算を行うメソッド
        '*　引数：比較するオブジェクト
        '*　戻値：TRUE, FALSE
        '****************************************************************************
        Public Overloads Function Equals(ByVal objInfo As CBoxConfigurationInfo) As Boolean

            ' check
            With objInfo

                ' Function settings are compared before box settings, and either mismatch returns
                ' False.
                If Not (Me.SystemBoxConfiguration.Equals(.SystemBoxConfiguration)) Then
                    Return False
                End If

                If Not (Me.BoxConfiguration.Equals(.BoxConfiguration)) Then
                    Return False
                End If
            End With

            ' Both sub-configurations matched completely.
            Return True
        End Function
	End Class

	'*****************************************************************************
	'*　機能：ボックス設定情報
	'*****************************************************************************
	<XmlType(Namespace:="DataObjectV5211.Device.Box")> _
	Public Class CBoxConfigurationSetting

#Region "Field"

		'----------------------------------------------
		' NumberOfBox
		'----------------------------------------------
		Private myNumberOfBox As String = ""
		''' <summary>
		''' NumberOfBox and MaxNumberOfBox are plain text that starts empty. No check is made
		''' between the two values, and any text is stored as given.
		''' </summary>
		Public Property NumberOfBox() As String
			Get
				Return myNumberOfBox
			End Get
			Set(ByVal Value As String)
				myNumberOfBox = Value
			End Set
		End Property

		'----------------------------------------------
		' MaxNumberOfBox
		'----------------------------------------------
		Private myMaxNumberOfBox As String = ""
		Public Property MaxNumberOfBox() As String
			Get
				Return myMaxNumberOfBox
			End Get
			Set(ByVal Value As String)
				myMaxNumberOfBox = Value
			End Set
		End Property
#End Region

        '----------------------------------------------
        ' Constructor
        ' Create a new instance
        '----------------------------------------------
        Public Sub New()
            ' BodyAction:
            ' This constructor currently does nothing.
        End Sub

	    '****************************************************************************
	    ' Copy インスタンスのコピーを作成するメソッド
	    '
	    ' In：なし
	    ' Ret：コピーされたインスタンス
	    '****************************************************************************
	    Public Function Copy() As CBoxConfigurationSetting

		    ' CopyTo a new instance 
		    Dim instance As New CBoxConfigurationSetting

		    ' Strings only, so assignment copies fully.
		    With instance
			    .NumberOfBox = NumberOfBox
			    .MaxNumberOfBox = MaxNumberOfBox
		    End With

		    ' return new instance
		    Return instance
	    End Function

		''' <summary>
		''' Compares NumberOfBox, then MaxNumberOfBox, as ordinal text, so "5" and "05" differ. The
		''' argument must not be Nothing.
		''' </summary>
		Public Function Equals(ByVal objInfo As CBoxConfigurationSetting) As Boolean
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
	End Class

	'*****************************************************************************
	'*　機能：ボックス登録受付の情報
	'*****************************************************************************
    <XmlType(Namespace:="DataObjectV5211.Device.Box")> _
    Public Class CCreateInf

#Region "Field"

        '----------------------------------------------
        ' UserName
        '----------------------------------------------
        Private myUserName As String = ""
        ''' <summary>
        ''' UserName and CreatorName start empty and are compared as exact text.
        ''' </summary>
        Public Property UserName() As String
            Get
                Return myUserName
            End Get
            Set(ByVal Value As String)
                myUserName = Value
            End Set
        End Property

        '----------------------------------------------
        ' CreatorName
        '----------------------------------------------
        Private myCreatorName As String = ""
        Public Property CreatorName() As String
            Get
                Return myCreatorName
            End Get
            Set(ByVal Value As String)
                myCreatorName = Value
            End Set
        End Property

        '----------------------------------------------
        ' Time
        '----------------------------------------------
        Private myTime As CCommonTime = New CCommonTime()
        ''' <summary>
        ''' Time is created with the object. Copy and Equals call its members without a Nothing
        ''' check, so it must not be set to Nothing.
        ''' </summary>
        Public Property Time() As CCommonTime
            Get
                Return myTime
            End Get
            Set(ByVal Value As CCommonTime)
                myTime = Value
            End Set
        End Property

#End Region

        '----------------------------------------------
        ' Constructor
        ' Create a new instance
        '----------------------------------------------
        Public Sub New()
            ' BodyAction:
            ' This constructor currently does nothing.
        End Sub

	    '****************************************************************************
	    ' Copy インスタンスのコピーを作成するメソッド
	    '
	    ' In：なし
	    ' Ret：コピーされたインスタンス
	    '****************************************************************************
	    Public Function Copy() As CCreateInf

		    ' CopyTo a new instance 
		    Dim instance As New CCreateInf

		    With instance
			    .UserName = UserName
			    .CreatorName = CreatorName
			    ' Time goes through its own Copy, so the new object receives Copy's result rather
			    ' than this instance's Time reference.
			    .Time = Time.Copy()
		    End With

		    ' return new instance
		    Return instance
	    End Function

		''' <summary>
		''' Checks UserName, CreatorName and then Time, returning False at the first difference. The
		''' argument must not be Nothing.
		''' </summary>
		Public Function Equals(ByVal objInfo As CCreateInf) As Boolean
            With objInfo
                If Not (Me.UserName.Equals(.UserName)) Then
                    Return False
                End If
                If Not (Me.CreatorName.Equals(.CreatorName)) Then
                    Return False
                End If
                ' The time comparison is left to the time type's own Equals.
                If Not (Me.Time.Equals(.Time)) Then
                    Return False
                End If
            End With

            ' Names and time all matched.
            Return True
        End Function
	End Class

	'*****************************************************************************
	'*　機能：ボックス機能設定情報
	'*****************************************************************************
	<XmlType(Namespace:="DataObjectV5211.Device.Box")> _
	Public Class CSystemBoxConfiguration

#Region "Field"

        '----------------------------------------------
        ' Revival
        '----------------------------------------------
        Private myRevival As New CSystemBoxConfigurationSetting
        ''' <summary>
        ''' Five function settings, each pre-created. Copy and Equals visit them in the order
        ''' Revival, PollingSend, ConfirmationPrint, SecretDocument, ForceMemoryReceive.
        ''' </summary>
        Public Property Revival() As CSystemBoxConfigurationSetting
            Get
                Return myRevival
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                myRevival = Value
            End Set
        End Property

        '----------------------------------------------
        ' PollingSend
        '----------------------------------------------
        Private myPollingSend As New CSystemBoxConfigurationSetting
        Public Property PollingSend() As CSystemBoxConfigurationSetting
            Get
                Return myPollingSend
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                myPollingSend = Value
            End Set
        End Property

        '----------------------------------------------
        ' ConfirmationPrint
        '----------------------------------------------
        Private myConfirmationPrint As New CSystemBoxConfigurationSetting
        Public Property ConfirmationPrint() As CSystemBoxConfigurationSetting
            Get
                Return myConfirmationPrint
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                myConfirmationPrint = Value
            End Set
        End Property

        '----------------------------------------------
        ' SecretDocument
        '----------------------------------------------
        Private mySecretDocument As New CSystemBoxConfigurationSetting
        Public Property SecretDocument() As CSystemBoxConfigurationSetting
            Get
                Return mySecretDocument
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                mySecretDocument = Value
            End Set
        End Property

        '----------------------------------------------
        ' ForceMemoryReceive
        '----------------------------------------------
        Private myForceMemoryReceive As New CSystemBoxConfigurationSetting
        Public Property ForceMemoryReceive() As CSystemBoxConfigurationSetting
            Get
                Return myForceMemoryReceive
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                myForceMemoryReceive = Value
            End Set
        End Property

#End Region

        '----------------------------------------------
        ' Constructor
        ' Create a new instance
        '----------------------------------------------
        Public Sub New()
            ' BodyAction:
            ' This constructor currently does nothing.
        End Sub

	    '****************************************************************************
	    ' Copy インスタンスのコピーを作成するメソッド
	    '
	    ' In：なし
	    ' Ret：コピーされたインスタンス
	    '****************************************************************************
	    Public Function Copy() As CSystemBoxConfiguration

		    ' CopyTo a new instance 
		    Dim instance As New CSystemBoxConfiguration

            With instance
                ' Each setting is a CSystemBoxConfigurationSetting whose Copy creates a new object
                ' holding the same three strings, so the result shares no setting with this one.
                .Revival = Revival.Copy()
                .PollingSend = PollingSend.Copy()
                .ConfirmationPrint = ConfirmationPrint.Copy()
                .SecretDocument = SecretDocument.Copy()
                .ForceMemoryReceive = ForceMemoryReceive.Copy()
            End With

            ' return new instance
            Return instance
	    End Function

		''' <summary>
		''' The first mismatch among the five settings ends the comparison. A Nothing argument
		''' throws on its first member access.
		''' </summary>
		Public Function Equals(ByVal objInfo As CSystemBoxConfiguration) As Boolean

            With objInfo
                If Not (Me.Revival.Equals(.Revival)) Then
                    Return False
                End If
                If Not (Me.PollingSend.Equals(.PollingSend)) Then
                    Return False
                End If
                If Not (Me.ConfirmationPrint.Equals(.ConfirmationPrint)) Then
                    Return False
                End If
                If Not (Me.SecretDocument.Equals(.SecretDocument)) Then
                    Return False
                End If
                If Not (Me.ForceMemoryReceive.Equals(.ForceMemoryReceive)) Then
                    Return False
                End If
            End With

            ' All five function settings matched.
            Return True
        End Function
	End Class

	'*****************************************************************************
	'*　機能：カテゴリ分け番号1,3,6～9用の共通情報
	'*****************************************************************************
	<XmlType(Namespace:="DataObjectV5211.Device.Box")> _
	Public Class CSystemBoxConfigurationSetting

#Region "Field"

        '----------------------------------------------
        ' Enable
        '----------------------------------------------
        Private myEnable As String = ""
        ''' <summary>
        ''' Enable, NumberOfDocument and MaxNumberOfDocument are free text starting as empty
        ''' strings. There is no Boolean view of Enable in this class, so "True" and "true" compare
        ''' unequal.
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        '----------------------------------------------
        ' NumberOfDocument
        '----------------------------------------------
        Private myNumberOfDocument As String = ""
        ''' <summary>
        ''' The counts are text, so "10" and "010" compare unequal even though they read as the same
        ''' number.
        ''' </summary>
        Public Property NumberOfDocument() As String
            Get
                Return myNumberOfDocument
            End Get
            Set(ByVal Value As String)
                myNumberOfDocument = Value
            End Set
        End Property

        '----------------------------------------------
        ' MaxNumberOfDocument
        '----------------------------------------------
        Private myMaxNumberOfDocument As String = ""
        Public Property MaxNumberOfDocument() As String
            Get
                Return myMaxNumberOfDocument
            End Get
            Set(ByVal Value As String)
                myMaxNumberOfDocument = Value
            End Set
        End Property

#End Region

        '----------------------------------------------
        ' Constructor
        ' Create a new instance
        '----------------------------------------------
        Public Sub New()
            ' BodyAction:
            ' This constructor currently does nothing.
        End Sub

        '****************************************************************************
        ' Copy インスタンスのコピーを作成するメソッド
        '
        ' In：なし
        ' Ret：コピーされたインスタンス
        '****************************************************************************
        Public Function Copy() As CSystemBoxConfigurationSetting

            ' CopyTo a new instance 
            Dim instance As New CSystemBoxConfigurationSetting

            ' Plain assignment suffices, because every member is a string.
            With instance
                .Enable = Enable
                .NumberOfDocument = NumberOfDocument
                .MaxNumberOfDocument = MaxNumberOfDocument
            End With

            ' return new instance
            Return instance
        End Function

		''' <summary>
		''' Exact comparison of Enable, NumberOfDocument and MaxNumberOfDocument in that order. The
		''' argument must not be Nothing.
		''' </summary>
		Public Function Equals(ByVal objInfo As CSystemBoxConfigurationSetting) As Boolean
            With objInfo
                If Not (Me.Enable.Equals(.Enable)) Then
                    Return False
                End If
                If Not (Me.NumberOfDocument.Equals(.NumberOfDocument)) Then
                    Return False
                End If
                If Not (Me.MaxNumberOfDocument.Equals(.MaxNumberOfDocument)) Then
                    Return False
                End If
            End With

            ' All three values matched.
            Return True
        End Function
	End Class

End Namespace
