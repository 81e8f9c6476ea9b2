' Holds one application group as strings: an index, an icon registration flag, an enable flag, a
' group name and icon data. The two flags are stored as the text On or Off, and IsIconRegistration
' and IsEnable translate them to and from Boolean without appearing in the XML. Copy duplicates
' all five strings into a new instance and Equals compares the same five, so IconData takes part
' in both even though it is not serialized.
Option Explicit On 
Option Strict On

Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

	''' <summary>
	''' Openapi List 情報クラス
	''' </summary>
	''' <remarks></remarks>
	Public Class COpenapiAppGroup

#Region "変数宣言"
        ''' <summary>
        ''' Index is kept as a string and starts as 0; nothing here parses or range-checks it.
        ''' </summary>
        Private myIndex As String
		Private myIconRegistration As String
        Private myEnable As String
        Private myGroupName As String
        Private myIconData As String

		' 定数宣言

		Public Const COMMON_ON As String = "On"
		''' <summary>
		''' COMMON_ON and COMMON_OFF are the only values the Boolean setters write; any other stored
		''' flag value reads back as False.
		''' </summary>
		Public Const COMMON_OFF As String = "Off"

#End Region

#Region "プロパティ"
        ' Index
        Public Property Index() As String
            Get
                Return Me.myIndex
            End Get
            Set(ByVal value As String)
                Me.myIndex = value
            End Set
        End Property

        ' Icon Registration
        Public Property IconRegistration() As String
            Get
                Return Me.myIconRegistration
            End Get
            Set(ByVal value As String)
                Me.myIconRegistration = value
            End Set
        End Property

        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property

        Public Property GroupName() As String
            Get
                Return Me.myGroupName
            End Get
            Set(ByVal value As String)
                Me.myGroupName = value
            End Set
        End Property

        ''' <summary>
        ''' IconData is excluded from XML serialization, so after a round trip through XML it keeps
        ''' the constructor default of an empty string.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IconData() As String
            Get
                Return Me.myIconData
            End Get
            Set(ByVal value As String)
                Me.myIconData = value
            End Set
        End Property

        <XmlIgnore()> _
		Public Property IsIconRegistration() As Boolean
			Get
				' Calling Equals on the constant means a Nothing field gives False rather than an
				' exception; the comparison is ordinal, so on does not count as On.
				If COMMON_ON.Equals(myIconRegistration) Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal value As Boolean)
				' True writes On and False writes Off, so reading the property after a set gives
				' back the value just set.
				If value = True Then
					Me.myIconRegistration = COMMON_ON
				Else
					Me.myIconRegistration = COMMON_OFF
				End If
			End Set
        End Property


        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Unlike IsIconRegistration, this calls Equals on the stored value, so Enable must
                ' not be Nothing when it is read.
                If Me.Enable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    Me.Enable = COMMON_ON
                Else
                    Me.Enable = COMMON_OFF
                End If
            End Set
        End Property

#End Region

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        Public Sub New()
            ' Every field gets a non-Nothing value, so Equals can call String.Equals on each
            ' without a null check; both flags start Off.
            Me.Index = "0"
            IconRegistration = COMMON_OFF
            Enable = COMMON_OFF
            GroupName = ""
            IconData = ""
        End Sub

        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        ''' <returns>情報クラスのコピーインスタンス</returns>
        ''' <remarks></remarks>
        ''' <history>	2013/7/30	新規作成</history>
        Public Function Copy() As COpenapiAppGroup
            Dim objOpenapiAppGroup As New COpenapiAppGroup

            With objOpenapiAppGroup
                .Index = Me.Index
                .IconRegistration = Me.IconRegistration
                .Enable = Me.Enable
                .GroupName = Me.GroupName
                .IconData = Me.IconData
            End With

            Copy = objOpenapiAppGroup
            ' Clearing the local variable does not affect the returned object, which the function
            ' result already references.
            objOpenapiAppGroup = Nothing
        End Function

        ''' <summary>
        ''' 同一性チェックメソッド
        ''' </summary>
        ''' <returns>True:同一　False:相違</returns>
        ''' <remarks></remarks>
        ''' <history>	2013/7/30	新規作成</history>
        Public Overloads Function Equals(ByVal objInfo As COpenapiAppGroup) As Boolean
            ' objInfo must not be Nothing. Fields are compared in order with ordinal String.Equals
            ' and the first difference returns False; for example an Index of 0 against one of 00
            ' is a mismatch.
            With objInfo
                If Not Me.Index.Equals(.Index) Then
                    Return False
                End If

                If Not Me.IconRegistration.Equals(.IconRegistration) Then
                    Return False
                End If

                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If

                If Not Me.GroupName.Equals(.GroupName) Then
                    Return False
                End If
                ' IconData is compared too, so two groups that serialize to the same XML can still
                ' be unequal.
                If Not Me.IconData.Equals(.IconData) Then
                    Return False
                End If
            End With
            Equals = True
        End Function

    End Class
End Namespace
