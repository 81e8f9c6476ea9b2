' Describes WSDL support as an enable string plus a major/minor version pair, all kept as strings
' for XML serialization. CWsdl owns a CWsdlVersion. CWsdl's Copy copies that child through
' CWsdlVersion.Copy, and its Equals delegates to CWsdlVersion.Equals, so both operations cover the
' whole pair.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common

Namespace Version

    <XmlType(Namespace:="DataObjectV67.Device.Version")> Public Class CWsdl

        ''' <summary>WSDLサポートON/OFF</summary>
        Private myEnable As String                  'DEFAULT:""
        ''' <summary>WSDLバージョン情報</summary>
        Private myVersion As CWsdlVersion             'DEFAULT:()

        ''' <summary>WSDLサポートON/OFF</summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get

            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>WSDLバージョン情報</summary>
        Public Property Version() As CWsdlVersion
            Get
                Return myVersion
            End Get

            Set(ByVal value As CWsdlVersion)
                myVersion = value
            End Set
        End Property

        Public Sub New()
            ' Starting with empty strings rather than Nothing lets Equals call .Equals on a fresh
            ' instance's fields without a NullReferenceException.
            myEnable = ""
            myVersion = New CWsdlVersion
        End Sub

        Public Function Copy() As CWsdl
            Dim ret As New CWsdl
            With ret
                .Enable = Me.Enable
                .Version = Me.Version.Copy
            End With
            Return ret
        End Function

        ''' <summary>
        ''' Enable is compared ordinally and case-sensitively. A Nothing argument, or a Nothing
        ''' Version on either side, throws NullReferenceException.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CWsdl) As Boolean
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Me.Version.Equals(.Version) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class

    <XmlType(Namespace:="DataObjectV67.Device.Version")> Public Class CWsdlVersion

        ''' <summary>Major</summary>
        Private myMajor As String
        ''' <summary>Minor</summary>
        Private myMinor As String

        ''' <summary>Major</summary>
        Public Property Major() As String
            Get
                Return myMajor
            End Get
            Set(ByVal value As String)
                myMajor = value
            End Set
        End Property

        ''' <summary>Minor</summary>
        Public Property Minor() As String
            Get
                Return myMinor
            End Get
            Set(ByVal value As String)
                myMinor = value
            End Set
        End Property

        Public Sub New()
            Me.myMajor = ""
            Me.myMinor = ""
        End Sub

        ''' <summary>
        ''' Strings are immutable, so copying the references gives an independent copy.
        ''' </summary>
        Public Function Copy() As CWsdlVersion
            Dim ret As New CWsdlVersion
            With ret
                .Major = Me.Major
                .Minor = Me.Minor
            End With
            Return ret
        End Function

        ''' <summary>
        ''' Major and Minor are compared as text, not as numbers, so "1" and "01" differ.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CWsdlVersion) As Boolean
            With objInfo
                If Me.Major.Equals(.Major) = False Then
                    Return False
                End If
                If Me.Minor.Equals(.Minor) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

End Namespace
