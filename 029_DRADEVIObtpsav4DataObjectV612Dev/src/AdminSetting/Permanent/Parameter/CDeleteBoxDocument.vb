Option Strict On
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>Delete box document class</summary>
    Public Class CDeleteBoxDocument

#Region " Constants "
        ''' <summary>On value when the setting is checked</summary>
        Public Const COMMON_ON As String = "On"
        ''' <summary>Off value when the setting is checked</summary>
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' LifeTime Off constant.
        ''' </summary>
        Public Const LIFETIME_OFF As String = "Off"
        ''' <summary>
        ''' LifeTime Day1 constant.
        ''' </summary>
        Public Const LIFETIME_DAY1 As String = "Day1"
        ''' <summary>
        ''' LifeTime Day2 constant.
        ''' </summary>
        Public Const LIFETIME_DAY2 As String = "Day2"
        ''' <summary>
        ''' LifeTime Day3 constant.
        ''' </summary>
        Public Const LIFETIME_DAY3 As String = "Day3"
        ''' <summary>
        ''' LifeTime Day7 constant.
        ''' </summary>
        Public Const LIFETIME_DAY7 As String = "Day7"
        ''' <summary>
        ''' LifeTime Day30 constant.
        ''' </summary>
        Public Const LIFETIME_DAY30 As String = "Day30"
        ''' <summary>
        ''' LifeTime AnyValue constant.
        ''' </summary>
        Public Const LIFETIME_ANYVALUE As String = "AnyValue"
#End Region

		''' <summary>Enable member variable</summary>
        Private myEnable As String
        ''' <summary>LifeTime member variable</summary>
        Private myLifeTime As String
		''' <summary>AnyValue member variable</summary>
		Private myAnyValue As String

#Region " Constructors & Destructors "
        ''' <summary>Constructor</summary>
        Public Sub New()
            ' Enable starts as "Off". LifeTime starts empty, which matches none of the LIFETIME
            ' constants.
            myEnable = "Off"
            myLifeTime = ""
            myAnyValue = ""
        End Sub
#End Region

        ''' <summary>Gets or sets the Enable attribute.</summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>Gets or sets the LifeTime attribute.</summary>
        Public Property LifeTime() As String
            Get
                Return myLifeTime
            End Get
            Set(ByVal Value As String)
                myLifeTime = Value
            End Set
        End Property

		''' <summary>Gets or sets the AnyValue attribute.</summary>
		Public Property AnyValue() As String
			Get
				Return myAnyValue
			End Get
			Set(ByVal Value As String)
				myAnyValue = Value
			End Set
		End Property

#Region " Public Method "
		''' <summary>Copy this CDeleteBoxDocument instance to a new copy.</summary>
        ''' <returns>A CDeleteBoxDocument instance</returns>
        Public Function Copy() As CDeleteBoxDocument
            ' All three strings are copied into a separate instance.
            Dim objCopy As New CDeleteBoxDocument
            With objCopy
                .Enable = Enable
                .LifeTime = LifeTime
                .AnyValue = AnyValue
            End With
            Return objCopy
        End Function

        ''' <summary>Determine whether this instance of CDeleteBoxDocument is equal to another.</summary>
        ''' <param name="objInfo">CDeleteBoxDocument to compare</param>
        ''' <returns>True if equal; False if not</returns>
        Public Function Equals(ByVal objInfo As CDeleteBoxDocument) As Boolean
            With objInfo
                ' All three strings are compared ordinally. A Nothing argument, or a Nothing field
                ' on this side, throws NullReferenceException.
                If Not Enable.Equals(objInfo.Enable) Then Return False
                If Not LifeTime.Equals(objInfo.LifeTime) Then Return False
                If Not AnyValue.Equals(objInfo.AnyValue) Then Return False
            End With
            Return True
        End Function
#End Region

        ''' <summary>Gets or sets whether box document deletion is enabled</summary>
        <XmlIgnore()>
        Public Property IsEnable() As Boolean
            Get
                ' Reading IsEnable turns an empty Enable into "Off". A copy taken before that read
                ' then no longer equals this instance.
                If (myEnable Is Nothing OrElse (myEnable.Length = 0)) Then
                    myEnable = COMMON_OFF
                End If

                ' Only the exact "On" counts as enabled. LIFETIME_OFF and COMMON_OFF share the
                ' text "Off" but apply to different fields.
                Return myEnable.Equals(COMMON_ON)
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property
    End Class
End Namespace
