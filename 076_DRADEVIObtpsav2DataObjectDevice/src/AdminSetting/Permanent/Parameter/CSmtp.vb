' Holds an SMTP address, port and timeout as plain strings that XML serialization writes in the
' given namespace. Copy produces a field-by-field duplicate and Equals compares the three fields.
' No parsing or range check is done, so Port and Timeout may hold any text, including the default
' empty string.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' smtp
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObject.Device.AdminSetting.Permanent.Parameter")> Public Class CSmtp
        ''' <summary>
        ''' Address
        ''' </summary>
        ''' <remarks></remarks>
        Private myAddress As String = ""
        ''' <summary>
        ''' Port
        ''' </summary>
        ''' <remarks></remarks>
        Private myPort As String = ""
        ''' <summary>
        ''' Timeout
        ''' </summary>
        ''' <remarks></remarks>
        Private myTimeout As String = ""

        ''' <summary>
        ''' Address
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Property Address() As String
            Get
                Return Me.myAddress
            End Get
            Set(ByVal Value As String)
                Me.myAddress = Value
            End Set
        End Property
        ''' <summary>
        ''' Port
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Property Port() As String
            Get
                Return Me.myPort
            End Get
            Set(ByVal Value As String)
                Me.myPort = Value
            End Set
        End Property
        ''' <summary>
        ''' Timeout
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Property Timeout() As String
            Get
                Return Me.myTimeout
            End Get
            Set(ByVal Value As String)
                Me.myTimeout = Value
            End Set
        End Property
        ''' <summary>
        ''' Copy Method
        ''' </summary>
        ''' <returns>CSmtp</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSmtp
            ' Each string field is assigned directly; strings are immutable, so the copy shares no
            ' mutable state with the source.
            Dim objInfo As New CSmtp()
            With objInfo
                .Address = Me.Address
                .Port = Me.Port
                .Timeout = Me.Timeout
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Equals Method
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSmtp) As Boolean
            ' Checks Address, Port and Timeout in that order with ordinal String.Equals and
            ' returns False at the first difference; values are compared as text, so a Port of
            ' "25" does not equal "025".
            With objInfo
                ' A Nothing argument, or a Nothing field on this instance, raises
                ' NullReferenceException here.
                If Not Me.Address.Equals(.Address) Then
                    Return False
                End If
                If Not Me.Port.Equals(.Port) Then
                    Return False
                End If
                If Not Me.Timeout.Equals(.Timeout) Then
                    Return False
                End If
            End With
            ' Reached only when all three fields match.
            Return True
        End Function

    End Class
End Namespace
