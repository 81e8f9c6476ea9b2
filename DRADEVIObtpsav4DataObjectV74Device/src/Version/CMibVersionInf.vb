' Defines XML-serializable version records: MIB version data built from common version types, an
' OpenAPI record holding a typed list of implementation/protocol version pairs, and WSDL
' availability with a major/minor version. Each class backs every element with a property field
' and has a deep Copy that calls Copy on each nested object. Each also has an Equals overload that
' compares member by member and stops at the first difference. Copying and comparison are
' delegated down the chain, e.g. COpenAPIVersionInf to COpenAPISupportVersionList to each
' COpenAPISupportVersion, so changing a leaf type's Equals changes the result for every type that
' contains it.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common
Imports System.Xml.Serialization

Namespace Version
    ''' <summary>
    ''' Groups three version objects, each created with the instance, so the getters return Nothing
    ''' only if a setter assigned it.
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV74.Device.Version")> _
    Public Class CMibVersionInf
        Private myVersion As New CCommonVersion
        Private myImplementVersion As New CCommonImplementVersion
        Private mySupportVersion As New CCommonSupportVersionList

        ''' <summary>
        ''' MIB version
        ''' </summary>
        Public Property Version() As CCommonVersion
            Get
                Return myVersion
            End Get
            Set(ByVal Value As CCommonVersion)
                myVersion = Value
            End Set
        End Property

        ''' <summary>
        ''' Meet version
        ''' </summary>
        Public Property ImplementVersion() As CCommonImplementVersion
            Get
                Return myImplementVersion
            End Get
            Set(ByVal Value As CCommonImplementVersion)
                myImplementVersion = Value
            End Set
        End Property

        ''' <summary>
        ''' Support version
        ''' </summary>
        Public Property SupportVersion() As CCommonSupportVersionList
            Get
                Return mySupportVersion
            End Get
            Set(ByVal Value As CCommonSupportVersionList)
                mySupportVersion = Value
            End Set
        End Property

        ''' <summary>
        ''' Copy
        ''' </summary>
        Public Function Copy() As CMibVersionInf
            Dim objCopy As New CMibVersionInf
            ' Each member is copied through its own Copy, so the result shares no nested object
            ' with this instance; a member set to Nothing throws NullReferenceException here.
            objCopy.Version = Me.Version.Copy()
            objCopy.ImplementVersion = Me.ImplementVersion.Copy()
            objCopy.SupportVersion = Me.SupportVersion.Copy()

            Return objCopy

        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMibVersionInf) As Boolean

            With objInfo
                ' The members are checked in the order Version, ImplementVersion, SupportVersion,
                ' and the method returns False at the first mismatch; objInfo must not be Nothing,
                ' since the With block dereferences it.
                If Not (Me.Version.Equals(.Version) = True) Then
                    Return False
                End If

                If Not (Me.ImplementVersion.Equals(.ImplementVersion) = True) Then
                    Return False
                End If

                If Not (Me.SupportVersion.Equals(.SupportVersion) = True) Then
                    Return False
                End If

            End With
            Return True

        End Function
    End Class

    ''' <summary>
    ''' One supported pairing of an implementation version and a protocol version, used as the
    ''' element type of COpenAPISupportVersionList.
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV74.Device.Version")> _
    Public Class COpenAPISupportVersion

        Private myImplementVersion As New CCommonImplementVersion
        Private myProtocolVersion As New CCommonVersion

        ''' <summary>
        ''' Meet version
        ''' </summary>
        Public Property ImplementVersion() As CCommonImplementVersion
            Get
                Return myImplementVersion
            End Get
            Set(ByVal Value As CCommonImplementVersion)
                myImplementVersion = Value
            End Set
        End Property

        ''' <summary>
        ''' Protocol version
        ''' </summary>
        Public Property ProtocolVersion() As CCommonVersion
            Get
                Return myProtocolVersion
            End Get
            Set(ByVal Value As CCommonVersion)
                myProtocolVersion = Value
            End Set
        End Property

        ''' <summary>
        ''' Copy
        ''' </summary>
        Public Function Copy() As COpenAPISupportVersion
            Dim objCopy As New COpenAPISupportVersion

            objCopy.ImplementVersion = Me.ImplementVersion.Copy()
            objCopy.ProtocolVersion = Me.ProtocolVersion.Copy()

            Return objCopy

        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As COpenAPISupportVersion) As Boolean

            With objInfo
                ' Both members must match for two pairs to be equal, as judged by the Equals of
                ' CCommonImplementVersion and CCommonVersion.
                If Not (Me.ImplementVersion.Equals(.ImplementVersion) = True) Then
                    Return False
                End If

                If Not (Me.ProtocolVersion.Equals(.ProtocolVersion) = True) Then
                    Return False
                End If

            End With
            Return True

        End Function
    End Class

    ''' <summary>
    ''' A strongly typed collection over CollectionBase: every member forwards to the inner List,
    ''' and Item casts back with DirectCast.
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV74.Device.Version")> _
    Public Class COpenAPISupportVersionList
        Inherits CollectionBase

        Public Sub New()
        End Sub

        ''' <summary>
        ''' An index outside 0 to Count-1 raises ArgumentOutOfRangeException from the inner list.
        ''' </summary>
        Public Default Property Item(ByVal index As Integer) As COpenAPISupportVersion
            Get
                Return DirectCast(Me.List(index), COpenAPISupportVersion)
            End Get
            Set(ByVal value As COpenAPISupportVersion)
                Me.List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As COpenAPISupportVersion) As Integer
            ' Returns the zero-based position of the new element, e.g. 0 for the first Add on an
            ' empty list.
            Return Me.List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf, Remove and Contains go through the inner list, which matches items with
        ''' Object.Equals; the typed Equals overload on COpenAPISupportVersion does not override
        ''' that method, so matching is by reference, not by version values.
        ''' </summary>
        Public Function IndexOf(ByVal value As COpenAPISupportVersion) As Integer
            Return Me.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As COpenAPISupportVersion)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' CollectionBase raises ArgumentException when the value is not in the list.
        ''' </summary>
        Public Sub Remove(ByVal value As COpenAPISupportVersion)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As COpenAPISupportVersion) As Boolean
            Return Me.List.Contains(value)
        End Function

        ' copy
        Public Function Copy() As COpenAPISupportVersionList
            ' Builds a new list and appends a Copy of each element in index order, so positions
            ' are preserved and no element is shared.
            Dim ret As New COpenAPISupportVersionList

            For i As Integer = 0 To Me.Count - 1
                ret.Add(Me.Item(i).Copy)
            Next

            Return ret

        End Function

        ' equals
        Public Overloads Function Equals(ByVal objInfo As COpenAPISupportVersionList) As Boolean

            ' Nothing or a different Count gives False before any element is compared.
            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If

            ' Elements are compared pairwise by position, so order matters: [A, B] is not equal to
            ' [B, A] even with the same members, and two empty lists are equal.
            For i As Integer = 0 To Me.Count - 1
                If Not (objInfo.Item(i).Equals(Me.Item(i)) = True) Then
                    Return False
                End If
            Next

            Return True

        End Function
    End Class

    ''' <summary>
    ''' Wraps the supported-version list; a new instance starts with an empty list.
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV74.Device.Version")> _
    Public Class COpenAPIVersionInf

        Private mySupportVersion As New COpenAPISupportVersionList

        ''' <summary>
        ''' Support version
        ''' </summary>
        Public Property SupportVersion() As COpenAPISupportVersionList
            Get
                Return mySupportVersion
            End Get
            Set(ByVal Value As COpenAPISupportVersionList)
                mySupportVersion = Value
            End Set
        End Property

        ''' <summary>
        ''' Copy
        ''' </summary>
        Public Function Copy() As COpenAPIVersionInf
            Dim objCopy As New COpenAPIVersionInf

            objCopy.SupportVersion = Me.SupportVersion.Copy()

            Return objCopy

        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As COpenAPIVersionInf) As Boolean

            With objInfo
                ' Delegates to the list's Equals, which returns False if the other list is
                ' Nothing; objInfo itself must not be Nothing.
                If Not (Me.SupportVersion.Equals(.SupportVersion) = True) Then
                    Return False
                End If

            End With
            Return True

        End Function
    End Class

    ''' <summary>
    ''' Holds WSDL availability as a free-text Enable string (initially empty) plus a major/minor
    ''' version object.
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV74.Device.Version")> _
    Public Class CWsdl

        Private myEnable As String = ""
        Private myVersion As New CWsdlVersion

        ''' <summary>
        ''' Enable
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' Version
        ''' </summary>
        Public Property Version() As CWsdlVersion
            Get
                Return myVersion
            End Get
            Set(ByVal Value As CWsdlVersion)
                myVersion = Value
            End Set
        End Property

        ''' <summary>
        ''' Copy
        ''' </summary>
        Public Function Copy() As CWsdl
            Dim objCopy As New CWsdl
            objCopy.Enable = Me.Enable
            objCopy.Version = Me.Version.Copy()

            Return objCopy

        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CWsdl) As Boolean

            With objInfo
                ' Enable is compared ordinally and case-sensitively; objInfo and this object's
                ' Enable must not be Nothing.
                If Not (Me.Enable.Equals(.Enable) = True) Then
                    Return False
                End If

                If Not (Me.Version.Equals(.Version) = True) Then
                    Return False
                End If


            End With
            Return True

        End Function
    End Class

    ''' <summary>
    ''' Major and minor parts are kept as text, both initially empty.
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV74.Device.Version")> _
    Public Class CWsdlVersion
        Private myMajor As String = ""
        Private myMinor As String = ""

        ''' <summary>
        ''' Major
        ''' </summary>
        Public Property Major() As String
            Get
                Return myMajor
            End Get
            Set(ByVal Value As String)
                myMajor = Value
            End Set
        End Property

        ''' <summary>
        ''' Minor
        ''' </summary>
        Public Property Minor() As String
            Get
                Return myMinor
            End Get
            Set(ByVal Value As String)
                myMinor = Value
            End Set
        End Property

        ''' <summary>
        ''' Copy
        ''' </summary>
        Public Function Copy() As CWsdlVersion
            Dim objCopy As New CWsdlVersion
            objCopy.Major = Me.Major
            objCopy.Minor = Me.Minor

            Return objCopy

        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CWsdlVersion) As Boolean

            With objInfo
                ' Parts are compared as strings, not numbers, so "1" and "01" are unequal; a part
                ' set to Nothing on this side throws NullReferenceException.
                If Not (Me.Major.Equals(.Major) = True) Then
                    Return False
                End If

                If Not (Me.Minor.Equals(.Minor) = True) Then
                    Return False
                End If

            End With
            Return True

        End Function
    End Class

End Namespace
