' Keeps the overtime settings as three strings, Enable, Password and PasswordEnable, so that they
' serialize to XML as plain text. IsEnable and IsPasswordEnable read and write the same fields as
' Enable and PasswordEnable, converting between "True"/"False" text and Boolean. XmlIgnore keeps
' these Boolean views out of the XML, so each value is written once. Copy and Equals both work
' field by field over the three strings and expect none of them to be Nothing, which the
' constructor ensures for a new object.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' OverTime Class for parameter of permanent value
    ''' </summary>
    ''' <remarks></remarks>
    Public Class COverTime

        Private myEnable As String
        ''' <summary>Set/Get Enable</summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property

        Private myPassword As String
        ''' <summary>Set/Get Password</summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        Public Property Password() As String
            Get
                Return Me.myPassword
            End Get
            Set(ByVal value As String)
                Me.myPassword = value
            End Set
        End Property

        Private myPasswordEnable As String
        ''' <summary>Set/Get PasswordEnable</summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        Public Property PasswordEnable() As String
            Get
                Return Me.myPasswordEnable
            End Get
            Set(ByVal value As String)
                Me.myPasswordEnable = value
            End Set
        End Property

        ''' <summary>Set/Get IsEnable</summary>
        ''' <value>Boolean</value>
        ''' <returns>Boolean</returns>
        <XmlIgnore()> Public Property IsEnable() As Boolean
            Get
                ' The VB conversion accepts "True" or "False" in any letter case, and numeric text
                ' where "0" gives False and other numbers give True; empty or other text makes the
                ' getter throw InvalidCastException.
                Return CType(Me.myEnable, Boolean)
            End Get
            Set(ByVal value As Boolean)
                ' Writing stores "True" or "False", which the getter above always converts back.
                Me.myEnable = CType(value, String)
            End Set
        End Property

        ''' <summary>Set/Get IsPasswordEnable</summary>
        ''' <value>Boolean</value>
        ''' <returns>Boolean</returns>
        <XmlIgnore()> Public Property IsPasswordEnable() As Boolean
            Get
                Return CType(Me.myPasswordEnable, Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me.myPasswordEnable = CType(value, String)
            End Set
        End Property

        ''' <summary>
        ''' constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            Me.myEnable = "False"
            Me.myPassword = ""
            ' CType(False, String) gives "False", the same text written literally for Enable
            ' above, so both flags start off.
            Me.myPasswordEnable = CType(False, String)
        End Sub

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns>COverTime</returns>
        ''' <remarks></remarks>
        Public Function Copy() As COverTime
            Dim obj As New COverTime
            With obj
                .Enable = Me.Enable
                .Password = Me.Password
                .PasswordEnable = Me.PasswordEnable
            End With
            Return obj
        End Function

        ''' <summary>
        ''' compare
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>boolean</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As COverTime) As Boolean
            With objInfo
                ' The comparison is ordinal and case-sensitive, so "false" and "False" differ here
                ' although IsEnable reads both as False. objInfo must not be Nothing, and the
                ' first differing field ends the check.
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Me.Password.Equals(.Password) = False Then
                    Return False
                End If
                If Me.PasswordEnable.Equals(.PasswordEnable) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class
End Namespace
