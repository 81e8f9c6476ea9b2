' Holds the automatic receive-check setting for XML serialization as two strings, an On/Off flag
' and a polling interval. The constructor defaults to "On" with an interval of "15". Copy and
' Equals work on both fields. IsEnable, kept out of the XML, maps the flag to and from a Boolean
' using the two private constants.
Option Explicit On
Option Strict On
Imports System
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <XmlType(TypeName:="AutoReceiveCheck")> _
    Public Class CAutoReceiveCheck

#Region "Member"
        ''' <summary>Enable</summary>
        Private myEnable As String
        ''' <summary>Polling Interval</summary>
        Private myPollingInterval As String

        '固定値
        Private Const Enable_On As String = "On"
        ''' <summary>
        ''' IsEnable writes only these two texts, but Enable can still be set directly to any
        ''' string.
        ''' </summary>
        Private Const Enable_Off As String = "Off"

#End Region

#Region "Property"

        ''' <summary>Enable</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>Polling Interval</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PollingInterval() As String
            Get
                Return myPollingInterval
            End Get
            Set(ByVal value As String)
                myPollingInterval = value
            End Set
        End Property

#End Region

#Region "Constructor"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            Me.myEnable = Enable_On
            ' The interval is kept as plain text, and nothing here checks its unit or range.
            Me.myPollingInterval = "15"
        End Sub

#End Region

#Region "Method"

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAutoReceiveCheck
            Dim objNew As New CAutoReceiveCheck

            With objNew
                .Enable = Me.Enable
                .PollingInterval = Me.PollingInterval

            End With

            Return objNew
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CAutoReceiveCheck) As Boolean
            With objInfo
                ' Both fields are compared ordinally and case-sensitively, so "On" and "on"
                ' differ. objInfo and this instance's fields must be non-Nothing.
                If (Not (Me.Enable.Equals(.Enable))) Then
                    Return False
                End If
                If (Not (Me.PollingInterval.Equals(.PollingInterval))) Then
                    Return False
                End If

            End With

            Return True
        End Function

        <XmlIgnore()>
        Public Property IsEnable() As Boolean
            Get
                ' Only the exact text "On" counts as enabled; "on", "True", an empty string or
                ' Nothing all read as False.
                If (Me.myEnable = Enable_On) Then
                    Return True
                End If
                Return False
            End Get

            Set(ByVal value As Boolean)
                ' One of the two constants is always written, so a value set through IsEnable
                ' reads back unchanged.
                If (value) Then
                    Me.myEnable = Enable_On
                    Return
                End If
                Me.myEnable = Enable_Off
            End Set
        End Property
#End Region
    End Class
End Namespace
