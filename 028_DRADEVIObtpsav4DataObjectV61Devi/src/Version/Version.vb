' Defines XML-serializable version descriptions for a device. These are MIB version information (a
' version, an implementation version and a list of supported versions), OpenAPI support entries
' with their typed list and wrapper, and a WSDL switch with a major/minor version. Every class is
' placed in the XML namespace DataObjectV61.Device.Version. Classes with child members create them
' in the constructor, duplicate themselves in Copy by copying each child, and compare through an
' Equals overload that walks the same members in a fixed order. The common version types come from
' the imported Common namespace and are used here only through New, Copy and Equals.
Imports System
Imports System.Collections.Generic
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common
Imports System.Xml.Serialization

Namespace Version
    ''' <summary>
    ''' MIBバージョン
    ''' </summary>
    <XmlType(Namespace:="DataObjectV61.Device.Version")> _
   Public Class CMibVersionInf
        ''' <summary>
        ''' バージョン
        ''' </summary>
        Private myVersion As CCommonVersion
        ''' <summary>
        ''' バージョン
        ''' </summary>
        Public Property Version() As CCommonVersion
            Get
                Return Me.myVersion
            End Get
            Set(ByVal value As CCommonVersion)
                Me.myVersion = value
            End Set
        End Property

        ''' <summary>
        ''' 実装バージョン
        ''' </summary>
        Private myImplementVersion As CCommonImplementVersion
        ''' <summary>
        ''' 実装バージョン
        ''' </summary>
        Public Property ImplementVersion() As CCommonImplementVersion
            Get
                Return Me.myImplementVersion
            End Get
            Set(ByVal value As CCommonImplementVersion)
                Me.myImplementVersion = value
            End Set
        End Property

        ''' <summary>
        ''' 対応バージョン(0件以上)
        ''' </summary>
        Private mySupportVersion As CCommonSupportVersionList
        ''' <summary>
        ''' 対応バージョン(0件以上)
        ''' </summary>
        Public Property SupportVersion() As CCommonSupportVersionList
            Get
                Return Me.mySupportVersion
            End Get
            Set(ByVal value As CCommonSupportVersionList)
                Me.mySupportVersion = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Copy and Equals call all three members directly, so they require them to be
            ' non-Nothing; construction provides that.
            Me.myVersion = New CCommonVersion()
            Me.myImplementVersion = New CCommonImplementVersion()
            Me.mySupportVersion = New CCommonSupportVersionList()
        End Sub

        ''' <summary>
        ''' 複製作成
        ''' </summary>
        Public Function Copy() As CMibVersionInf
            Dim objNew As New CMibVersionInf()
            With objNew
                ' Each member is duplicated by its own Copy method, so how deep the copy goes
                ' depends on the Common types.
                .Version = Me.Version.Copy()
                .ImplementVersion = Me.ImplementVersion.Copy()
                .SupportVersion = Me.SupportVersion.Copy()
            End With
            Return objNew
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMibVersionInf) As Boolean

            ' Members are compared in the order Version, ImplementVersion, SupportVersion, and the
            ' first mismatch returns False; objInfo itself must not be Nothing.
            With objInfo
                If Not Me.Version.Equals(.Version) Then
                    Return False
                End If

                If Not Me.ImplementVersion.Equals(.ImplementVersion) Then
                    Return False
                End If

                If Not Me.SupportVersion.Equals(.SupportVersion) Then
                    Return False
                End If

            End With

            Return True
        End Function

    End Class

    ''' <summary>
    ''' OpenAPI対応バージョン
    ''' </summary>
    <XmlType(Namespace:="DataObjectV61.Device.Version")> _
   Public Class COpenAPISupportVersion
        ''' <summary>
        ''' 実装バージョン
        ''' </summary>
        Private myImplementVersion As CCommonImplementVersion
        ''' <summary>
        ''' 実装バージョン
        ''' </summary>
        Public Property ImplementVersion() As CCommonImplementVersion
            Get
                Return Me.myImplementVersion
            End Get
            Set(ByVal value As CCommonImplementVersion)
                Me.myImplementVersion = value
            End Set
        End Property

        ''' <summary>
        ''' プロトコルバージョン
        ''' </summary>
        Private myProtocolVersion As CCommonVersion
        ''' <summary>
        ''' プロトコルバージョン
        ''' </summary>
        Public Property ProtocolVersion() As CCommonVersion
            Get
                Return Me.myProtocolVersion
            End Get
            Set(ByVal value As CCommonVersion)
                Me.myProtocolVersion = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Both members exist from construction, as Copy and Equals require.
            Me.myImplementVersion = New CCommonImplementVersion()
            Me.myProtocolVersion = New CCommonVersion()
        End Sub

        ''' <summary>
        ''' 複製作成
        ''' </summary>
        Public Function Copy() As COpenAPISupportVersion
            Dim objNew As New COpenAPISupportVersion()
            With objNew
                .ImplementVersion = Me.ImplementVersion.Copy()
                .ProtocolVersion = Me.ProtocolVersion.Copy()
            End With
            Return objNew
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As COpenAPISupportVersion) As Boolean

            With objInfo
                ' The implementation version is checked before the protocol version; either
                ' mismatch returns False.
                If Not Me.ImplementVersion.Equals(.ImplementVersion) Then
                    Return False
                End If

                If Not Me.ProtocolVersion.Equals(.ProtocolVersion) Then
                    Return False
                End If

            End With

            Return True
        End Function

    End Class

    ''' <summary>
    ''' OpenAPIバージョン
    ''' </summary>
    <XmlType(Namespace:="DataObjectV61.Device.Version")> _
   Public Class COpenAPISupportVersionList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' XmlSerializer reads and rebuilds the items of this CollectionBase subclass through the
        ''' typed indexer and Add. The getter casts the stored object back to
        ''' COpenAPISupportVersion.
        ''' </summary>
        Public Default Property Item(ByVal index As Integer) As COpenAPISupportVersion
            Get
                Return CType(List(index), COpenAPISupportVersion)
            End Get
            Set(ByVal value As COpenAPISupportVersion)
                List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As COpenAPISupportVersion) As Integer
            ' CollectionBase rejects Nothing with ArgumentNullException. The return value is the
            ' new item's index, equal to the Count before the call.
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf, Remove and Contains match entries through Equals(Object), which
        ''' COpenAPISupportVersion does not override. They therefore find only the same instance,
        ''' never an equal-valued copy.
        ''' </summary>
        Public Function IndexOf(ByVal value As COpenAPISupportVersion) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As COpenAPISupportVersion)
            ' An index equal to Count appends the entry; a larger or negative index raises
            ' ArgumentOutOfRangeException.
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As COpenAPISupportVersion)
            ' Through CollectionBase, removing an entry that is not found by reference raises
            ' ArgumentException.
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As COpenAPISupportVersion) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' 複製作成
        ''' </summary>
        Public Function Copy() As COpenAPISupportVersionList
            Dim objNew As New COpenAPISupportVersionList

            ' Each entry is rebuilt with its own Copy, so the new list holds new entry objects in
            ' the same order; an empty list gives an empty copy.
            For intIndex As Integer = 0 To Me.Count() - 1
                objNew.Add(Me(intIndex).Copy())
            Next

            Return objNew
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As COpenAPISupportVersionList) As Boolean

            ' A Nothing argument makes the lists unequal rather than raising an error.
            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If

            ' Entries are compared by position, so the same entries in another order are unequal:
            ' [a, b] against [b, a] fails at index 0. Because Me(i) is typed, the call selects the
            ' typed Equals overload on the other list's entry.
            For i As Integer = 0 To Count - 1
                If Not objInfo.Item(i).Equals(Me(i)) Then
                    Return False
                End If
            Next
            Return True
        End Function

    End Class

    ''' <summary>
    ''' OpenAPIバージョン
    ''' </summary>
    <XmlType(Namespace:="DataObjectV61.Device.Version")> _
   Public Class COpenAPIVersionInf
        ''' <summary>
        ''' 対応バージョン(0件以上)
        ''' </summary>
        Private mySupportVersion As COpenAPISupportVersionList
        ''' <summary>
        ''' 対応バージョン(0件以上)
        ''' </summary>
        Public Property SupportVersion() As COpenAPISupportVersionList
            Get
                Return Me.mySupportVersion
            End Get
            Set(ByVal value As COpenAPISupportVersionList)
                Me.mySupportVersion = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Starts with an empty support list, which Copy and Equals need to be non-Nothing.
            Me.mySupportVersion = New COpenAPISupportVersionList()
        End Sub

        ''' <summary>
        ''' 複製作成
        ''' </summary>
        Public Function Copy() As COpenAPIVersionInf
            Dim objNew As New COpenAPIVersionInf()
            With objNew
                ' The list's Copy rebuilds every entry, so the result shares no entry objects with
                ' this instance.
                .SupportVersion = Me.SupportVersion.Copy()
            End With
            Return objNew
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As COpenAPIVersionInf) As Boolean

            With objInfo
                ' Delegates to the list comparison, so both the count and the order of entries
                ' matter.
                If Not Me.SupportVersion.Equals(.SupportVersion) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class

    ''' <summary>
    ''' Wsdl設定
    ''' </summary>
    <XmlType(Namespace:="DataObjectV61.Device.Version")> _
    Public Class CWsdl
        ''' <summary>
        ''' 有効／無効設定
        ''' </summary>
        Private myEnable As String
        ''' <summary>
        ''' 有効／無効設定
        ''' </summary>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' バージョン
        ''' </summary>
        Private myVersion As CWsdlVersion
        ''' <summary>
        ''' バージョン
        ''' </summary>
        Public Property Version() As CWsdlVersion
            Get
                Return Me.myVersion
            End Get
            Set(ByVal value As CWsdlVersion)
                Me.myVersion = value
            End Set
        End Property

        Public Sub New()
            ' Enable starts as an empty string, not "On" or "Off"; no Boolean view exists for it
            ' in this class.
            Me.myEnable = ""
            Me.myVersion = New CWsdlVersion()
        End Sub

        Public Function Copy() As CWsdl
            Dim objNew As New CWsdl
            With objNew
                .Enable = Me.Enable
                .Version = Me.Version.Copy()
            End With
            Return objNew
        End Function

        Public Overloads Function Equals(ByVal objInfo As CWsdl) As Boolean

            With objInfo
                ' The switch is compared as plain case-sensitive text with no On/Off meaning, so
                ' "" and "Off" count as different.
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                ' The version comparison runs only when the switch text matches; objInfo must not
                ' be Nothing.
                If Not Me.Version.Equals(.Version) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class

    ''' <summary>
    ''' Wsdlバージョン
    ''' </summary>
    <XmlType(Namespace:="DataObjectV61.Device.Version")> _
    Public Class CWsdlVersion
        ''' <summary>
        ''' Majorバージョン
        ''' </summary>
        Private myMajor As String
        ''' <summary>
        ''' Majorバージョン
        ''' </summary>
        Public Property Major() As String
            Get
                Return Me.myMajor
            End Get
            Set(ByVal value As String)
                Me.myMajor = value
            End Set
        End Property

        ''' <summary>
        ''' Minorバージョン
        ''' </summary>
        Private myMinor As String
        ''' <summary>
        ''' Minorバージョン
        ''' </summary>
        Public Property Minor() As String
            Get
                Return Me.myMinor
            End Get
            Set(ByVal value As String)
                Me.myMinor = value
            End Set
        End Property

        Public Sub New()
            ' Major and Minor start empty and are kept as text, so Equals treats "1" and "01" as
            ' different versions.
            Me.myMajor = ""
            Me.myMinor = ""
        End Sub

        Public Function Copy() As CWsdlVersion
            Dim objNew As New CWsdlVersion
            With objNew
                .Major = Me.Major
                .Minor = Me.Minor
            End With
            Return objNew
        End Function

        Public Overloads Function Equals(ByVal objInfo As CWsdlVersion) As Boolean

            With objInfo
                ' Major is checked before Minor, and both use case-sensitive ordinal string
                ' comparison.
                If Not Me.Major.Equals(.Major) Then
                    Return False
                End If
                If Not Me.Minor.Equals(.Minor) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class

End Namespace
