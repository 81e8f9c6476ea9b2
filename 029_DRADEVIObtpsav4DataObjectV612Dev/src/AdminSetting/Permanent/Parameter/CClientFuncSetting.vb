Option Strict On

Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

	''' <summary>Client function setting public class</summary>
	Public Class CClientFuncSetting
		''' <summary>Enable constant On</summary>
		Public Const ENABLE_ON As String = "On"
		''' <summary>Enable constant Off</summary>
		Public Const ENABLE_OFF As String = "Off"
        ''' <summary>Enable constant Unidentified</summary>
        Public Const Enable_Unidentified As String = "Unidentified"
        ''' <summary>
        ''' Enable keeps the raw string. IsEnable treats only "On" as enabled, so "", "Off" and
        ''' Enable_Unidentified all read as disabled.
        ''' </summary>
        Private myEnable As String
		Private myProtocol As String
		Private myConnectionTimeout As String

#Region " Constructors & Destructors "
		''' <summary>Constructor</summary>
		Public Sub New()

			myEnable = ""
			myProtocol = ""
			myConnectionTimeout = ""

		End Sub

#End Region

		''' <summary>Gets or sets the Enable value</summary>
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal Value As String)
				myEnable = Value
			End Set
		End Property

		''' <summary>Gets or sets the Protocol value</summary>
		Public Property Protocol() As String
			Get
				Return myProtocol
			End Get
			Set(ByVal Value As String)
				myProtocol = Value
			End Set
		End Property

		''' <summary>Gets or sets the connection timeout value</summary>
		Public Property ConnectionTimeout() As String
			Get
				Return myConnectionTimeout
			End Get
			Set(ByVal Value As String)
				myConnectionTimeout = Value
			End Set

		End Property

		''' <summary>Copies the CClientFuncSetting instance</summary>
		''' <returns>A CClientFuncSetting instance</returns>
		Public Function Copy() As CClientFuncSetting

			' Strings are immutable, so copying the three references gives an instance whose later
			' changes do not affect this one.
			Dim objCopy As New CClientFuncSetting

			With objCopy
				.Enable = Enable
				.Protocol = Protocol
				.ConnectionTimeout = ConnectionTimeout
			End With

			Return objCopy

		End Function

		''' <summary>Determine whether this instance of CClientFuncSetting is equal to another</summary>
		''' <param name="objInfo">Instance to compare</param>
		''' <returns>True if equal; False if not</returns>
		Public Function Equals(ByVal objInfo As CClientFuncSetting) As Boolean
            ' Comparison is ordinal and case-sensitive. objInfo must not be Nothing, and no field
            ' on this side may be Nothing, or a NullReferenceException is thrown.
            With objInfo
                If Not Enable.Equals(objInfo.Enable) Then Return False
                If Not Protocol.Equals(objInfo.Protocol) Then Return False
                If Not ConnectionTimeout.Equals(objInfo.ConnectionTimeout) Then Return False
            End With
            Return True
        End Function

        ''' <summary>Gets or sets whether the client function is enabled</summary>
        <XmlIgnore()>
        Public Property IsEnable() As Boolean
            Get
                ' XmlIgnore keeps this Boolean view out of XML, so only the Enable string is
                ' serialized.
                Return myEnable = ENABLE_ON
            End Get
            Set(ByVal Value As Boolean)
                ' This setter never writes Enable_Unidentified. After a set through here, Enable
                ' is always "On" or "Off".
                If Value Then
                    myEnable = ENABLE_ON
                Else
                    myEnable = ENABLE_OFF
                End If
            End Set
        End Property


    End Class

End Namespace
