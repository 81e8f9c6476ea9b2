' Holds the four text fields of a user contact record, which XmlSerializer reads and writes under
' the type name UserContact. Copy builds a new instance by assigning each property across, and
' Equals compares two instances one property at a time. A copy therefore compares equal to its
' source as long as none of its fields is Nothing.
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo
''' <summary>
''' XmlType renames the serialized type to UserContact, so the XML name does not follow the class
''' name.
''' </summary>
<XmlType("UserContact")> _
Public Class CUserContanct

#Region "Properties"

    ''' <summary>
    ''' Every field starts as an empty string rather than Nothing. Equals depends on this, because
    ''' it calls Equals directly on each of these values.
    ''' </summary>
    Private myContact As String = ""
    Public Property Contact() As String
        Get
            Return myContact
        End Get
        Set(ByVal Value As String)
            myContact = Value
        End Set
    End Property

    Private myName As String = ""
    Public Property Name() As String
        Get
            Return myName
        End Get
        Set(ByVal Value As String)
            myName = Value
        End Set
    End Property

    Private myLocation As String = ""
    Public Property Location() As String
        Get
            Return myLocation
        End Get
        Set(ByVal Value As String)
            myLocation = Value
        End Set
    End Property

    Private myInternalNumber As String = ""
    Public Property InternalNumber() As String
        Get
            Return myInternalNumber
        End Get
        Set(ByVal Value As String)
            myInternalNumber = Value
        End Set
    End Property

#End Region

#Region "Methods"
    ''' <summary>
    ''' インスタンスのコピーメソッド
    ''' </summary>
    ''' <returns>インスタンスのコピー</returns>
    ''' <remarks>If create instance from this constructor, you can automaticaly copy instance.</remarks>
    Public Function Copy() As CUserContanct
        ' Strings are immutable, so assigning each property across is enough to make the new
        ' instance independent of this one.
        Dim objInfo As New CUserContanct

        With objInfo
            .Contact = Contact
            .Name = Name
            .Location = Location
            .InternalNumber = InternalNumber
        End With

        Return objInfo
    End Function

    ''' <summary>
    ''' Dataobjectの等価性メソッド
    ''' </summary>
    ''' <param name="objInfo">CuseになるオブジェクトType</param>
    ''' <returns>True:一致  False:不一致</returns>
    ''' <remarks>If match properties both A & B properties return true.</remarks>
    Public Function Equals(ByVal objInfo As CUserContanct) As Boolean
        ' objInfo must not be Nothing. Each check is an ordinal, case-sensitive String.Equals, so
        ' "Room 1" and "room 1" differ. The first mismatch returns False without checking the
        ' fields after it.
        With objInfo
            If Not Contact.Equals(.Contact) Then
                Return False
            ElseIf Not Name.Equals(.Name) Then
                Return False
            ElseIf Not Location.Equals(.Location) Then
                Return False
            ElseIf Not InternalNumber.Equals(.InternalNumber) Then
                Return False
            Else
                Return True
            End If
        End With
    End Function

#End Region

End Class
End Namespace
