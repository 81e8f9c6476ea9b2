' Keeps six string settings for an address entry in a record that XmlSerializer reads and writes
' through its public properties. The constructor sets every field to an empty string. Copy and
' Equals then walk the same six properties in the same order, calling String members on each one.
' A new setting therefore has to be added to the constructor, Copy and Equals together, or copies
' and comparisons will silently ignore it.
Imports System.Xml.Serialization


Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' Puts the serialized type in this XML namespace, which every class in this folder shares, so
    ''' their elements belong to one schema namespace.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent.Parameter")>
    Public Class CIfaxPermanentAddress
        'Mail Address
        Private myMailAddress As String
        '      <xs:element minOccurs="1" name="MailAddress" type="xs:string" />
        Public Property MailAddress() As String
            Get
                Return myMailAddress
            End Get
            Set(ByVal Value As String)
                myMailAddress = Value
            End Set
        End Property

        'Box No
        Private myBoxNo As String
        '      <xs:element minOccurs="1" name="BoxNo" type="xs:string" />
        Public Property BoxNo() As String
            Get
                Return myBoxNo
            End Get
            Set(ByVal Value As String)
                myBoxNo = Value
            End Set
        End Property

        'Password
        Private myPassword As String
        '      <xs:element minOccurs="1" name="Password" type="xs:string" />
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property

        'Forward on
        Private myForwardOn As String
        '      <xs:element minOccurs="1" name="ForwardOn" type="xs:string" />
        Public Property ForwardOn() As String
            Get
                Return myForwardOn
            End Get
            Set(ByVal Value As String)
                myForwardOn = Value
            End Set
        End Property

        'ShortenOn
        Private myShortenOn As String
        '      <xs:element minOccurs="1" name="ShortenOn" type="xs:string" />
        Public Property ShortenOn() As String
            Get
                Return myShortenOn
            End Get
            Set(ByVal Value As String)
                myShortenOn = Value
            End Set
        End Property

        'ForwardTo
        Private myForwardTo As String
        '      <xs:element minOccurs="1" name="ForwardTo" type="xs:string" />
        Public Property ForwardTo() As String
            Get
                Return myForwardTo
            End Get
            Set(ByVal Value As String)
                myForwardTo = Value
            End Set
        End Property

        ''' <summary>
        ''' Empty strings rather than Nothing let Equals call .Equals on each field of a fresh
        ''' instance without raising NullReferenceException.
        ''' </summary>
        Public Sub New()
            myMailAddress = ""
            myBoxNo = ""
            myPassword = ""
            myForwardOn = ""
            myShortenOn = ""
            myForwardTo = ""
        End Sub

        ''' <summary>
        ''' Strings are immutable, so copying the references yields a copy that shares nothing that
        ''' can change. Assigning a new value on the copy leaves this instance as it was.
        ''' </summary>
        Public Function Copy() As CIfaxPermanentAddress
            Dim objInfo As New CIfaxPermanentAddress
            With objInfo
                .MailAddress = MailAddress
                .BoxNo = BoxNo
                .Password = Password
                .ForwardOn = ForwardOn
                .ShortenOn = ShortenOn
                .ForwardTo = ForwardTo
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Overloads, not Overrides, so this runs only when the argument is typed as
        ''' CIfaxPermanentAddress, and Object.Equals and GetHashCode keep reference behaviour.
        ''' objInfo and every field of this instance must not be Nothing, or the calls raise
        ''' NullReferenceException. Comparison is ordinal and case-sensitive, so "Box1" and "box1"
        ''' differ. The first mismatch returns False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CIfaxPermanentAddress) As Boolean
            With objInfo
                If Not MailAddress.Equals(.MailAddress) Then
                    Return False
                End If
                If Not BoxNo.Equals(.BoxNo) Then
                    Return False
                End If
                If Not Password.Equals(.Password) Then
                    Return False
                End If
                If Not ForwardOn.Equals(.ForwardOn) Then
                    Return False
                End If
                If Not ShortenOn.Equals(.ShortenOn) Then
                    Return False
                End If
                If Not ForwardTo.Equals(.ForwardTo) Then
                    Return False
                End If
            End With

            ' Reached only when all six fields matched.
            Return True
        End Function
    End Class
End Namespace
