Option Strict On
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

	''' <summary>Touch and print deletion information class</summary>
	Public Class CDeleteTouchAndPrint

#Region " Constants "
		''' <summary>On value when the setting is checked</summary>
        Public Const COMMON_ON As String = "On"
		''' <summary>Off value when the setting is checked</summary>
        Public Const COMMON_OFF As String = "Off"

		''' <summary>Interval Day1 constant.</summary>
		Public Const INTERVAL_DAY1 As String = "Day1"
		''' <summary>Interval Day2 constant.</summary>
		Public Const INTERVAL_DAY2 As String = "Day2"
		''' <summary>Interval Day3 constant.</summary>
		Public Const INTERVAL_DAY3 As String = "Day3"
		''' <summary>Interval Day7 constant.</summary>
		Public Const INTERVAL_DAY7 As String = "Day7"
		''' <summary>Interval Day30 constant.</summary>
		Public Const INTERVAL_DAY30 As String = "Day30"
		''' <summary>Interval AnyValue constant.</summary>
		Public Const INTERVAL_ANYVALUE As String = "AnyValue"
#End Region

#Region " Member variable "
		''' <summary>Enable member variable</summary>
        Private myEnable As String
		''' <summary>Interval member variable</summary>
		Private myInterval As String
		''' <summary>Anyvalue member variable</summary>
		Private myAnyValue As String
#End Region

#Region " Constructors & Destructors "
		''' <summary>Constructor</summary>
		Public Sub New()
			' Enable starts as COMMON_OFF. Interval starts empty, which matches none of the
			' INTERVAL constants; there is no Off interval constant.
			myEnable = COMMON_OFF
			myInterval = ""
			myAnyValue = ""
		End Sub
#End Region

#Region " Property "
		''' <summary>Gets or sets the Enable attribute.</summary>
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal Value As String)
				myEnable = Value
			End Set
		End Property

		''' <summary>Gets or sets the Interval attribute.</summary>
		Public Property Interval() As String
			Get
				Return myInterval
			End Get
			Set(ByVal Value As String)
				myInterval = Value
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
#End Region

#Region " Public Method "
		''' <summary>Copy this CDeleteTouchAndPrint instance to a new copy.</summary>
		''' <returns>A CDeleteTouchAndPrint instance</returns>
		Public Function Copy() As CDeleteTouchAndPrint
			' All three strings are copied into a separate instance.
			Dim objCopy As New CDeleteTouchAndPrint

			With objCopy
				.Enable = Enable
				.Interval = Interval
				.AnyValue = AnyValue
			End With

			Return objCopy
		End Function

		''' <summary>Determine whether this instance of CDeleteTouchAndPrint is equal to another.</summary>
		''' <param name="objInfo">CDeleteTouchAndPrint to compare</param>
		''' <returns>True if equal; False if not</returns>
		Public Function Equals(ByVal objInfo As CDeleteTouchAndPrint) As Boolean
			With objInfo
				' All three strings are compared ordinally. A Nothing argument, or a Nothing field
				' on this side, throws NullReferenceException.
				If Not Enable.Equals(objInfo.Enable) Then Return False
				If Not Interval.Equals(objInfo.Interval) Then Return False
				If Not AnyValue.Equals(objInfo.AnyValue) Then Return False
			End With
			Return True
		End Function
#End Region

        ''' <summary>Gets or sets whether touch and print deletion is enabled</summary>
        <XmlIgnore()>
        Public Property IsEnable() As Boolean
            Get
                ' An empty Enable becomes "Off" on read, so this getter can change what Equals
                ' later sees.
                If (myEnable Is Nothing OrElse (myEnable.Length = 0)) Then
                    myEnable = COMMON_OFF
                End If

                ' Only the exact "On" counts as enabled.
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
