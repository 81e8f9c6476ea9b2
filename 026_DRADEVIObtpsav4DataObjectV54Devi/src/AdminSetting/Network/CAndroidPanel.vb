' Holds four panel-related settings as plain strings, serialized as XML under the type name
' AndroidPanel. The constructor seeds each field with a default taken from the public constants.
' Copy builds a field-by-field duplicate through the property setters, and Equals compares two
' instances field by field. No member validates or converts the strings, so any value a caller or
' the XML supplies is kept as it is.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    <XmlTypeAttribute(TypeName:="AndroidPanel")> _
    Public Class CAndroidPanel

#Region "Const Valiable"
        ''' <summary>
        ''' These are the expected spellings for DisplayMethod, but the property does not enforce
        ''' them, so comparisons against these constants are exact and case-sensitive.
        ''' </summary>
        Public Const DisplayMethod_Speed As String = "Speed"
        Public Const DisplayMethod_Standard As String = "Standard"
        Public Const DisplayMethod_Quality As String = "Quality"
        ''' <summary>
        ''' The On/Off/Unidentified sets for AllowConnection and ContinuedOperationCheckDisplay use
        ''' identical strings, so a value from either set compares equal in the other.
        ''' </summary>
        Public Const AllowConnection_On As String = "On"
        Public Const AllowConnection_Off As String = "Off"
        Public Const AllowConnection_Unindentified As String = "Unidentified"
        Public Const ContinuedOperationCheckDisplay_On As String = "On"
        Public Const ContinuedOperationCheckDisplay_Off As String = "Off"
        Public Const ContinuedOperationCheckDisplay_Unindentified As String = "Unidentified"
#End Region

#Region "Member Valiable"
        Private myDisplayMethod As String
        Private myConnectionTimeout As String
        Private myAllowConnection As String
        Private myContinuedOperationCheckDisplay As String
#End Region

#Region "Property"
        Public Property DisplayMethod() As String
            Get
                Return myDisplayMethod
            End Get
            Set(ByVal value As String)
                myDisplayMethod = value
            End Set
        End Property

        Public Property ConnectionTimeout() As String
            Get
                Return myConnectionTimeout
            End Get
            Set(ByVal value As String)
                myConnectionTimeout = value
            End Set
        End Property

        Public Property AllowConnection() As String
            Get
                Return myAllowConnection
            End Get
            Set(ByVal value As String)
                myAllowConnection = value
            End Set
        End Property

        Public Property ContinuedOperationCheckDisplay() As String
            Get
                Return myContinuedOperationCheckDisplay
            End Get
            Set(ByVal value As String)
                myContinuedOperationCheckDisplay = value
            End Set
        End Property
#End Region

        Public Sub New()
            myDisplayMethod = DisplayMethod_Speed
            ' The timeout is kept as text, so Equals treats "1" and "01" as different even though
            ' they would parse to the same number.
            myConnectionTimeout = "1"
            myAllowConnection = AllowConnection_On
            myContinuedOperationCheckDisplay = ContinuedOperationCheckDisplay_On
        End Sub

        Public Function Copy() As CAndroidPanel
            Dim [myClass] As New CAndroidPanel
            With [myClass]
                .DisplayMethod = DisplayMethod
                .ConnectionTimeout = ConnectionTimeout
                .AllowConnection = AllowConnection
                .ContinuedOperationCheckDisplay = ContinuedOperationCheckDisplay
            End With
            Return [myClass]
        End Function

        ''' <summary>
        ''' Returns False at the first differing field, using ordinal, case-sensitive String.Equals;
        ''' for example "On" against "on" is False. A Nothing field on this instance, or a Nothing
        ''' objInfo, raises NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAndroidPanel) As Boolean
            With objInfo
                If DisplayMethod.Equals(.DisplayMethod) = False Then Return False
                If ConnectionTimeout.Equals(.ConnectionTimeout) = False Then Return False
                If AllowConnection.Equals(.AllowConnection) = False Then Return False
                If ContinuedOperationCheckDisplay.Equals(.ContinuedOperationCheckDisplay) = False Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
