' Carries Active Directory connection settings as strings: domain, domain controller host, site
' name, a response timeout defaulting to "60", and an SRV-record flag kept as Boolean text
' defaulting to "False". All five are serialized under the type name ActiveDirectoryInfo. The
' typed IsActiveDirectorySRVRecord view is excluded from XML and shares its backing field with
' ActiveDirectorySRVRecord. Copy duplicates all five values, and Equals compares them, treating
' only the SRV flag case-insensitively.
Imports System
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    ''' <summary>
    ''' Parameter for active directory
    ''' </summary>
    <Xml.Serialization.XmlType("ActiveDirectoryInfo")> _
    Public Class CActiveDirectoryInfo
#Region "Constructor"

        ''' <summary>
        ''' Constructor(Exclusive for active directory)
        ''' </summary>
        Public Sub New()
            ' do nothing
        End Sub

#End Region

#Region "Properties"

        ''' <summary>
        ''' Domain for active directory
        ''' </summary>
        Private myActiveDirectoryDomain As String = ""
        Public Property ActiveDirectoryDomain() As String
            Get
                Return myActiveDirectoryDomain
            End Get
            Set(ByVal Value As String)
                myActiveDirectoryDomain = Value
            End Set
        End Property

        ''' <summary>
        ''' Flag to use SRV record to connect to Active directory
        ''' </summary>
        Private myActiveDirectorySRVRecord As String = Boolean.FalseString
        ''' <summary>
        ''' Kept as text so the XML holds the literal Boolean word. Boolean.FalseString makes the
        ''' default "False", which the typed view below reads as False.
        ''' </summary>
        Public Property ActiveDirectorySRVRecord() As String
            Get
                Return myActiveDirectorySRVRecord
            End Get
            Set(ByVal Value As String)
                myActiveDirectorySRVRecord = Value
            End Set
        End Property

        ''' <summary>
        ''' domain controller host name
        ''' </summary>
        Private myActiveDirectoryDCHostName As String = ""

        Public Property ActiveDirectoryDCHostName() As String
            Get
                Return myActiveDirectoryDCHostName
            End Get
            Set(ByVal Value As String)
                myActiveDirectoryDCHostName = Value
            End Set
        End Property

        ''' <summary>
        ''' Site name for Active Directory
        ''' </summary>
        Private myActiveDirectorySiteName As String = ""
        Public Property ActiveDirectorySiteName() As String
            Get
                Return myActiveDirectorySiteName
            End Get
            Set(ByVal Value As String)
                myActiveDirectorySiteName = Value
            End Set
        End Property

        ''' <summary>
        ''' Response timeout for Active Directory
        ''' </summary>
        Private myActiveDirectoryTimeout As String = "60"
        ''' <summary>
        ''' The default "60" is text, and this class neither converts nor range-checks it, so any
        ''' string set here, empty included, is stored as given.
        ''' </summary>
        Public Property ActiveDirectoryTimeout() As String
            Get
                Return myActiveDirectoryTimeout
            End Get
            Set(ByVal Value As String)
                myActiveDirectoryTimeout = Value
            End Set
        End Property
#End Region

#Region "Methods have to override"

        ''' <summary>
        ''' Every serialized property is carried over, so Equals on the copy returns True against
        ''' the source. The assignment order is irrelevant because each setter only stores its
        ''' value.
        ''' </summary>
        Public Function Copy() As CActiveDirectoryInfo
            Dim copyObj As New CActiveDirectoryInfo

            With copyObj
                .ActiveDirectoryDomain = Me.ActiveDirectoryDomain
                .ActiveDirectoryTimeout = Me.ActiveDirectoryTimeout
                .ActiveDirectorySiteName = Me.ActiveDirectorySiteName
                .ActiveDirectoryDCHostName = Me.ActiveDirectoryDCHostName
                .ActiveDirectorySRVRecord = Me.ActiveDirectorySRVRecord
            End With

            Return copyObj
        End Function

        ''' <summary>
        ''' Domain, timeout, host and site name must match by ordinal comparison. The SRV flag is
        ''' lowercased on both sides first, so "True" equals "true" while "True" and "1" still
        ''' differ. objInfo and all five values on both instances must be non-Nothing, or a
        ''' NullReferenceException results.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CActiveDirectoryInfo) As Boolean
            With CType(objInfo, CActiveDirectoryInfo)
                If Me.ActiveDirectoryDomain.Equals(.ActiveDirectoryDomain) = False Then
                    Return False
                End If
                If Me.ActiveDirectoryTimeout.Equals(.ActiveDirectoryTimeout) = False Then
                    Return False
                End If
                If Me.ActiveDirectoryDCHostName.Equals(.ActiveDirectoryDCHostName) = False Then
                    Return False
                End If
                If Me.ActiveDirectorySiteName.Equals(.ActiveDirectorySiteName) = False Then
                    Return False
                End If
                If Me.ActiveDirectorySRVRecord.ToLower().Equals(.ActiveDirectorySRVRecord.ToLower()) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

#Region "Helper Functions"

        ''' <summary>
        ''' Is Active Directory SRV Record
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsActiveDirectorySRVRecord() As Boolean
            Get
                ' Nothing or empty text counts as False, so an unset flag never reaches CBool.
                If String.IsNullOrEmpty(Me.myActiveDirectorySRVRecord) Then
                    Return False
                End If
                ' CBool accepts "True"/"False" in any letter case and numeric text ("0" gives
                ' False, "2" gives True). Other text, such as "yes", raises InvalidCastException.
                Return CBool(Me.myActiveDirectorySRVRecord)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr turns the Boolean into "True" or "False", so writing through this property
                ' normalizes the stored text into a form CBool reads back.
                Me.myActiveDirectorySRVRecord = CStr(Value)
            End Set
        End Property

#End Region

    End Class

End Namespace
