' Holds one user's contact details as four strings and serializes under the XML type name
' UserContact. The constructor starts every field as an empty string, Copy builds a new instance
' through the public properties, and Equals compares the four values one by one, so a copy
' compares equal to its source until either side is changed.
Option Strict On
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo

    ''' <summary>
    ''' ユーザー連絡先
    ''' </summary>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlType(TypeName:="UserContact")> _
    Public Class CUserContanct

#Region "プロパティ"

        Private myContact As String
        ''' <summary>
        ''' ユーザー連絡先
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Contact() As String
            Get
                Return Me.myContact
            End Get
            Set(ByVal value As String)
                Me.myContact = value
            End Set
        End Property

        Private myName As String
        ''' <summary>
        ''' ユーザー名
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Name() As String
            Get
                Return Me.myName
            End Get
            Set(ByVal value As String)
                Me.myName = value
            End Set
        End Property

        Private myLocation As String
        ''' <summary>
        ''' ユーザー場所
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Location() As String
            Get
                Return Me.myLocation
            End Get
            Set(ByVal value As String)
                Me.myLocation = value
            End Set
        End Property

        Private myInternalNumber As String
        ''' <summary>
        ''' ユーザー内線番号
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property InternalNumber() As String
            Get
                Return Me.myInternalNumber
            End Get
            Set(ByVal value As String)
                Me.myInternalNumber = value
            End Set
        End Property

#End Region

#Region "コンストラクタ"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Empty strings instead of Nothing mean a freshly created contact can call
            ' String.Equals on each of its own values in Equals, and two new instances compare
            ' equal.
            Me.myContact = ""
            Me.myName = ""
            Me.myLocation = ""
            Me.myInternalNumber = ""
        End Sub

#End Region

        ''' <summary>
        ''' ディープコピー
        ''' </summary>
        ''' <returns>ディープコピーされたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CUserContanct

            ' Strings are immutable, so assigning the same references gives a copy whose later
            ' property changes never show up in the source.
            Dim cloneInstance As New CUserContanct

            With cloneInstance

                .Contact = Me.Contact
                .Name = Me.Name
                .Location = Me.Location
                .InternalNumber = Me.InternalNumber

            End With

            Return cloneInstance

        End Function

        ''' <summary>
        ''' ユーザー連絡先と比べ、同じ場合、Trueを返す
        ''' </summary>
        ''' <param name="objInfo">比べる対象</param>
        ''' <returns>True：同じ場合</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CUserContanct) As Boolean
            With objInfo
                ' The comparison is ordinal and case-sensitive and stops at the first differing
                ' field, in the order contact, name, location, internal number; for example names
                ' "A" and "a" give False even when the other three values match.
                If Not Me.Contact.Equals(.Contact) Then Return False
                If Not Me.Name.Equals(.Name) Then Return False
                If Not Me.Location.Equals(.Location) Then Return False
                If Not Me.InternalNumber.Equals(.InternalNumber) Then Return False
            End With
            ' Reached only when all four values match exactly.
            Return True
        End Function

    End Class

End Namespace
