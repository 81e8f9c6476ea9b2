Imports System
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent.Parameter
	''' <summary>
	''' Openapi application class for parameter of permanent value
	''' </summary>
	''' <remarks></remarks>
    Public Class COpenapiApp

		''' <summary>
		''' Constant of On for XML.
		''' </summary>
		''' <remarks></remarks>
        Public Const COMMON_ON As String = "On"

		''' <summary>
		''' Constant of Off for XML.
		''' </summary>
		''' <remarks></remarks>
        Public Const COMMON_OFF As String = "Off"
		''' <summary>
		''' IconRegistration holds COMMON_ON or COMMON_OFF when written through IsIconRegistration.
		''' The string setter takes any text.
		''' </summary>
		Private myIconRegistration As String
		Private myAppListName As String
		''' <summary>
		''' IconData is XmlIgnore, so it is not written to XML but is still copied and compared. An
		''' object read back from XML has IconData "" and compares unequal to one that held icon
		''' data.
		''' </summary>
		Private myIconData As String

		''' <summary>
		''' Set/Get IconRegistration
		''' </summary>
		''' <value>
		''' String
		''' </value>
		''' <returns>String</returns>
		''' <remarks></remarks>
        Public Property IconRegistration() As String
            Get
                Return Me.myIconRegistration
            End Get
            Set(ByVal value As String)
                Me.myIconRegistration = value
            End Set
		End Property
		''' <summary>
		''' Set/Get AppListName
		''' </summary>
		''' <value>
		''' String
		''' </value>
		''' <returns>String</returns>
		''' <remarks></remarks>
		Public Property AppListName() As String
			Get
				Return Me.myAppListName
			End Get
			Set(ByVal value As String)
				Me.myAppListName = value
			End Set
		End Property
		''' <summary>
		''' Set/Get IconData
		''' </summary>
		''' <value>
		''' String
		''' </value>
		''' <returns>String</returns>
		''' <remarks></remarks>
		<XmlIgnore()> Public Property IconData() As String
			Get
				Return Me.myIconData
			End Get
			Set(ByVal value As String)
				Me.myIconData = value
			End Set
		End Property

		''' <summary>
		''' constructor
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()
            '.initial value
            Me.myIconRegistration = COMMON_OFF
			' Defaults are registration off, list name "APP" and no icon data. Every field is
			' non-Nothing, so Equals works on a new object.
			Me.myAppListName = "APP"
			Me.myIconData = ""
        End Sub

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns>COpenapiApp</returns>
        ''' <remarks></remarks>
        Public Function Copy() As COpenapiApp
            Dim obj As New COpenapiApp
            With obj
				.IconRegistration = Me.IconRegistration
				.AppListName = Me.AppListName
				.IconData = Me.IconData
            End With
            Return obj
        End Function

        ''' <summary>
        ''' compare
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>boolean</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As COpenapiApp) As Boolean
            ' objInfo must not be Nothing, and all three strings on both sides must be set.
            ' Comparison is ordinal and case-sensitive.
            With objInfo
				If Me.IconRegistration.Equals(.IconRegistration) = False Then
					Return False
				End If
				If Me.AppListName.Equals(.AppListName) = False Then
					Return False
				End If
				If Me.IconData.Equals(.IconData) = False Then
					Return False
				End If
			End With
			Return True
		End Function
		''' <summary>
		''' Set/Get IsIconRegistration
		''' </summary>
		''' <value>
		''' Boolean
		''' </value>
		''' <returns>Boolean</returns>
		''' <remarks></remarks>
		<XmlIgnore()> Public Property IsIconRegistration() As Boolean
			Get
                ' Only the exact text "On" reads as True; "on", "" or any other text reads False.
                ' A Nothing field throws here.
                If Me.myIconRegistration.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
			End Get
			Set(ByVal value As Boolean)
                ' Writing the Boolean stores only COMMON_ON or COMMON_OFF.
                If value Then
                    Me.myIconRegistration = COMMON_ON
                Else
                    Me.myIconRegistration = COMMON_OFF
                End If
			End Set
		End Property
	End Class
End Namespace
