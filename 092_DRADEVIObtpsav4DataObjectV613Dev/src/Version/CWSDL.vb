' Records a WSDL's availability flag and its version, with CWsdl holding an Enable string and a
' CWsdlVersion made of Major and Minor strings. Every string field starts empty. Copy builds new
' objects down to the version, and Equals compares the strings ordinally field by field.
Imports System.Xml.Serialization

Namespace Version
    <XmlType(Namespace:="DataObjectV613.Device.Version")>
    Public Class CWsdl
        Private myEnable As String = ""
        Private myVersion As New CWsdlVersion()
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Public Property Version() As CWsdlVersion
            Get
                Return myVersion
            End Get
            Set(ByVal Value As CWsdlVersion)
                myVersion = Value
            End Set
        End Property
        Public Function Copy() As CWsdl
            Dim objNewWsdl As New CWsdl
            objNewWsdl.Enable = Enable
            ' Enable is assigned directly because strings are immutable; the version gets its own
            ' object through CWsdlVersion.Copy.
            objNewWsdl.Version = Version.Copy()

            Return objNewWsdl
        End Function

        Public Overloads Function Equals(ByVal objInfo As CWsdl) As Boolean
            If Enable.Equals(objInfo.Enable) = False Then Return False
            If Version.Equals(objInfo.Version) = False Then Return False

            Return True
        End Function
    End Class

    <XmlType(Namespace:="DataObjectV613.Device.Version")>
    Public Class CWsdlVersion
        Private myMajor As String = ""
        Private myMinor As String = ""
        Public Property Major() As String
            Get
                Return myMajor
            End Get
            Set(ByVal Value As String)
                myMajor = Value
            End Set
        End Property
        Public Property Minor() As String
            Get
                Return myMinor
            End Get
            Set(ByVal Value As String)
                myMinor = Value
            End Set
        End Property
        Public Function Copy() As CWsdlVersion
            Dim objNewWsdlVersion As New CWsdlVersion
            objNewWsdlVersion.Major = Major
            objNewWsdlVersion.Minor = Minor
            Return objNewWsdlVersion
        End Function

        Public Overloads Function Equals(ByVal objInfo As CWsdlVersion) As Boolean
            ' Ordinal string comparison, so versions are compared as text: Major "1" against "01"
            ' is unequal. A Nothing field on this side or a Nothing objInfo throws instead of
            ' returning False.
            If Major.Equals(objInfo.Major) = False Then Return False
            If Minor.Equals(objInfo.Minor) = False Then Return False

            Return True
        End Function
    End Class

End Namespace
