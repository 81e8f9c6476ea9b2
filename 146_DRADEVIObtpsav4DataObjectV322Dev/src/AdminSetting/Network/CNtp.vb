' Holds the Ntp settings as three unvalidated strings: an enable flag, a server address and a
' port. IsEnable gives a Boolean view over the same flag, and Copy and Equals cover all three
' strings.
Imports System.Xml.Serialization

Namespace AdminSetting.Network

    <XmlType(TypeName:="Ntp")> _
    Public Class CNtp

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary>
        ''' The default "False" is the same text CStr(False) produces, so IsEnable reads it as
        ''' False.
        ''' </summary>
        Private myEnable As String = "False"

        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal Value As String)
                myServerAddress = Value
            End Set
        End Property
        Private myServerAddress As String = ""

        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property
        Private myPortNo As String = ""

        Public Function Copy() As CNtp
            Dim objCopy As New CNtp

            With objCopy
                .Enable = Me.Enable
                .ServerAddress = Me.ServerAddress
                .PortNo = Me.PortNo
            End With

            Return objCopy
        End Function

        ''' <summary>
        ''' The three strings are compared ordinally and case-sensitively with no parsing, so a port
        ''' of "123" and one of "0123" count as different.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CNtp) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If

                If Not Me.ServerAddress.Equals(.ServerAddress) Then
                    Return False
                End If

                If Not Me.PortNo.Equals(.PortNo) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' CType throws InvalidCastException if Enable holds text other than a number or True/False
        ''' in any letter case.
        ''' </summary>
        <XmlIgnore()> Public Property IsEnable() As Boolean
            Get
                Return CType(myEnable, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myEnable = CStr(Value)
            End Set
        End Property

    End Class

End Namespace
