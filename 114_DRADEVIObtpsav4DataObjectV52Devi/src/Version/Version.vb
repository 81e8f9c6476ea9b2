' Defines the version data objects serialized into the XML namespace DataObjectV52.Device.Version:
' MIB version information, OpenAPI supported-version entries with their typed list and container,
' and WSDL support with a major/minor pair. Each constructor fills every member with a new object
' or an empty string, so Copy and Equals can dereference them with no null checks. Copy makes a
' deep copy by calling each child's own Copy. Equals compares member by member in declaration
' order and returns False at the first mismatch. Only the list's Equals accepts a Nothing
' argument; the others dereference it.
Option Strict On
Option Explicit On
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common

Namespace Version

#Region "バージョン情報クラス"
    '---------------------------------------------------------------------------------------------
    '<summary>バージョン情報保持クラス(Version)</summary>
    '---------------------------------------------------------------------------------------------
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV52.Device.Version")> _
    Public Class CMibVersionInf
        ''' <summary>
        ''' All three start non-Nothing; a setter may store Nothing, after which Copy and Equals
        ''' throw.
        ''' </summary>
        Private myVersion As CCommonVersion
        Private myImplementVersion As CCommonImplementVersion
        Private mySupportVersion As CCommonSupportVersionList

        Public Property Version() As CCommonVersion
            Get
                Return myVersion
            End Get
            Set(ByVal Value As CCommonVersion)
                myVersion = Value
            End Set
        End Property

        Public Property ImplementVersion() As CCommonImplementVersion
            Get
                Return myImplementVersion
            End Get
            Set(ByVal Value As CCommonImplementVersion)
                myImplementVersion = Value
            End Set
        End Property

        Public Property SupportVersion() As CCommonSupportVersionList
            Get
                Return mySupportVersion
            End Get
            Set(ByVal Value As CCommonSupportVersionList)
                mySupportVersion = Value
            End Set
        End Property

        ''' <summary>
        ''' Creates empty child objects so that a new instance can be copied and compared straight
        ''' away.
        ''' </summary>
        Public Sub New()
            myVersion = New CCommonVersion
            myImplementVersion = New CCommonImplementVersion
            mySupportVersion = New CCommonSupportVersionList
        End Sub

        ''' <summary>
        ''' Builds a deep copy; the new instance gets the result of each child's Copy, not the same
        ''' child objects.
        ''' </summary>
        Public Function Copy() As CMibVersionInf
            Dim dstInfo As New CMibVersionInf

            With dstInfo
                .Version = Me.Version.Copy
                .ImplementVersion = Me.ImplementVersion.Copy
                .SupportVersion = Me.SupportVersion.Copy
            End With

            Copy = dstInfo
        End Function

        ''' <summary>
        ''' Checks Version, then ImplementVersion, then SupportVersion, each through the child's own
        ''' Equals; objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMibVersionInf) As Boolean
            With objInfo
                If Me.Version.Equals(.Version) = False Then
                    Return False
                End If
                If Me.ImplementVersion.Equals(.ImplementVersion) = False Then
                    Return False
                End If
                If Me.SupportVersion.Equals(.SupportVersion) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

    End Class
#End Region

#Region "サポートバージョン情報クラス"
    '---------------------------------------------------------------------------------------------
    '<summary>サポートバージョン情報保持クラス(OpenAPI)</summary>
    '---------------------------------------------------------------------------------------------
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV52.Device.Version")> _
    Public Class COpenAPISupportVersion
        ''' <summary>
        ''' Pairs an implementation version with a protocol version; both are created in the
        ''' constructor.
        ''' </summary>
        Private myImplementVersion As CCommonImplementVersion
        Private myProtocolVersion As CCommonVersion

        Public Property ImplementVersion() As CCommonImplementVersion
            Get
                Return myImplementVersion
            End Get
            Set(ByVal Value As CCommonImplementVersion)
                myImplementVersion = Value
            End Set
        End Property

        Public Property ProtocolVersion() As CCommonVersion
            Get
                Return myProtocolVersion
            End Get
            Set(ByVal Value As CCommonVersion)
                myProtocolVersion = Value
            End Set
        End Property

        Public Sub New()
            myImplementVersion = New CCommonImplementVersion
            myProtocolVersion = New CCommonVersion
        End Sub

        ''' <summary>
        ''' Deep copy made through the Copy of both child objects.
        ''' </summary>
        Public Function Copy() As COpenAPISupportVersion
            Dim dstInfo As New COpenAPISupportVersion
            With dstInfo
                .ImplementVersion = Me.ImplementVersion.Copy
                .ProtocolVersion = Me.ProtocolVersion.Copy
            End With

            Copy = dstInfo
        End Function

        ''' <summary>
        ''' Equal only when both the implementation and protocol versions match; objInfo must not be
        ''' Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As COpenAPISupportVersion) As Boolean
            With objInfo
                If Me.ImplementVersion.Equals(.ImplementVersion) = False Then
                    Return False
                End If
                If Me.ProtocolVersion.Equals(.ProtocolVersion) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class

    '---------------------------------------------------------------------------------------------
    '<summary>バージョン情報リストクラス(OpenAPI)</summary>
    '---------------------------------------------------------------------------------------------
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV52.Device.Version")> _
Public Class COpenAPISupportVersionList
        Inherits System.Collections.CollectionBase

        Public Sub New()
            'NOP
        End Sub

        ''' <summary>
        ''' Reads through the untyped CollectionBase list and casts back; an index outside 0 to
        ''' Count - 1 throws.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As COpenAPISupportVersion
            Get
                Item = CType(List(index), COpenAPISupportVersion)
            End Get
            Set(ByVal Value As COpenAPISupportVersion)
                List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the index of the new entry. Copy and Equals call methods on each entry, so
        ''' entries must not be Nothing.
        ''' </summary>
        Public Function Add(ByVal value As COpenAPISupportVersion) As Integer

            Add = List.Add(value)

        End Function

        ''' <summary>
        ''' The underlying list matches entries with Object.Equals, which the typed Overloads Equals
        ''' does not override, so IndexOf, Remove and Contains find only the same instance, not an
        ''' equal-valued copy.
        ''' </summary>
        Public Function IndexOf(ByVal value As COpenAPISupportVersion) As Integer

            IndexOf = List.IndexOf(value)

        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As COpenAPISupportVersion)

            List.Insert(index, value)

        End Sub

        Public Sub Remove(ByVal value As COpenAPISupportVersion)

            List.Remove(value)

        End Sub

        Public Function Contains(ByVal value As COpenAPISupportVersion) As Boolean

            Contains = List.Contains(value)

        End Function

        ''' <summary>
        ''' Copies entries in order, each through its own Copy, so changing the result leaves this
        ''' list untouched.
        ''' </summary>
        Public Function Copy() As COpenAPISupportVersionList
            Dim dstInfo As New COpenAPISupportVersionList

            For i As Integer = 0 To Count - 1
                dstInfo.Add(Me(i).Copy())
            Next

            Copy = dstInfo
        End Function

        ''' <summary>
        ''' Unlike the other Equals methods here, a Nothing argument gives False. Lists of different
        ''' lengths differ, and entries are compared by position, so lists holding the same entries
        ''' in a different order compare unequal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As COpenAPISupportVersionList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Count Then
                Return False
            End If

            For i As Integer = 0 To (Count - 1)
                If objInfo.Item(i).Equals(Item(i)) = False Then
                    Return False
                End If
            Next

            Return True
        End Function

    End Class
#End Region

#Region "OPENAPI版機能 バージョン情報クラス"
    '---------------------------------------------------------------------------------------------
    '<summary>OpenAPI版機能 バージョン情報保持クラス(Version)</summary>
    '---------------------------------------------------------------------------------------------
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV52.Device.Version")> _
    Public Class COpenAPIVersionInf
        ''' <summary>
        ''' Starts as an empty list from the constructor; Copy and Equals depend on it not being
        ''' Nothing.
        ''' </summary>
        Private mySupportVersion As COpenAPISupportVersionList
        Public Property SupportVersion() As COpenAPISupportVersionList
            Get
                Return mySupportVersion
            End Get
            Set(ByVal Value As COpenAPISupportVersionList)
                mySupportVersion = Value
            End Set
        End Property

        Public Sub New()
            mySupportVersion = New COpenAPISupportVersionList()
        End Sub

        Public Function Copy() As COpenAPIVersionInf
            Dim dstInfo As New COpenAPIVersionInf()
            With dstInfo
                .SupportVersion = Me.SupportVersion.Copy
            End With

            Copy = dstInfo
        End Function

        ''' <summary>
        ''' Delegates to the list's Equals, which handles a Nothing list in objInfo; objInfo itself
        ''' must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As COpenAPIVersionInf) As Boolean
            With objInfo
                If Me.SupportVersion.Equals(.SupportVersion) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

    End Class
#End Region

#Region "WSDL対応状況クラス"
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV52.Device.Version")> _
Public Class CWsdl
        ''' <summary>
        ''' Kept as plain text with no Boolean view; it starts as "".
        ''' </summary>
        Private myEnable As String
        Private myVersion As CWsdlVersion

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

        Public Sub New()
            ' Empty text instead of Nothing lets Equals call Me.Enable.Equals on a new instance.
            myEnable = ""
            myVersion = New CWsdlVersion()
        End Sub

        Public Function Copy() As CWsdl
            Dim dstInfo As New CWsdl()
            With dstInfo
                .Enable = Me.Enable
                .Version = Me.Version.Copy
            End With

            Copy = dstInfo
        End Function

        ''' <summary>
        ''' Compares Enable as case-sensitive text, then the major/minor pair through
        ''' CWsdlVersion.Equals.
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

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV52.Device.Version")> _
    Public Class CWsdlVersion
        Private myMajor As String
        Private myMinor As String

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
        ''' <summary>
        ''' Both parts start as "", so a new instance compares equal to another new one.
        ''' </summary>
        Public Sub New()
            myMajor = ""
            myMinor = ""
        End Sub

        Public Function Copy() As CWsdlVersion
            Dim dstInfo As New CWsdlVersion()
            With dstInfo
                .Major = Me.Major
                .Minor = Me.Minor
            End With

            Copy = dstInfo
        End Function
        ''' <summary>
        ''' Compares Major, then Minor, as text, so "1" and "01" count as different versions.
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

#End Region

End Namespace
