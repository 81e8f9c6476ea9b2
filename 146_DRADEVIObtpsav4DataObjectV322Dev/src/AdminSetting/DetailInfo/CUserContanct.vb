' Holds four strings for the person responsible for the device, serialized under the type name
' UserContact. Copy returns a new instance with the same four values, and Equals compares them one
' by one with ordinal, case-sensitive string comparison. CDeviceGeneralInfo uses both when it
' copies or compares its UserContanct property.
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo
    ''' <summary>ユーザーコンタクト</summary>
    ''' <remarks>ユーザーコンタクト情報(LocalSetting.xml)</remarks>
    <System.Xml.Serialization.XmlType(TypeName:="UserContact")> _
    Public Class CUserContanct
        ''' <summary>
        ''' The fields start empty rather than Nothing, so Equals can call String.Equals on a fresh
        ''' instance.
        ''' </summary>
        Private myContact As String = ""
        ''' <summary>連絡先</summary>
        ''' <value>[String] 連絡先</value>
        ''' <returns>[String] 連絡先</returns>
        Public Property Contact() As String
            Get
                Return myContact
            End Get
            Set(ByVal Value As String)
                myContact = Value
            End Set
        End Property

        Private myName As String = ""
        ''' <summary>管理責任者の名前</summary>
        ''' <value>[String] 管理責任者の名前</value>
        ''' <returns>[String] 管理責任者の名前</returns>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        Private myLocation As String = ""
        ''' <summary>管理責任者の場所</summary>
        ''' <value>[String] 管理責任者の場所</value>
        ''' <returns>[String] 管理責任者の場所</returns>
        Public Property Location() As String
            Get
                Return myLocation
            End Get
            Set(ByVal Value As String)
                myLocation = Value
            End Set
        End Property

        Private myInternalNumber As String = ""
        ''' <summary>内線電話番号</summary>
        ''' <value>[String] 内線電話番号</value>
        ''' <returns>[String] 内線電話番号</returns>
        Public Property InternalNumber() As String
            Get
                Return myInternalNumber
            End Get
            Set(ByVal Value As String)
                myInternalNumber = Value
            End Set
        End Property

        ''' <summary>
        ''' Both properties hold immutable strings, so assigning them directly gives a copy that
        ''' shares no changeable state with the source.
        ''' </summary>
        Public Function Copy() As CUserContanct

            Dim instance As New CUserContanct

            With instance
                .Contact = Me.Contact
                .Name = Me.Name
                .Location = Me.Location
                .InternalNumber = Me.InternalNumber
            End With

            Return instance

        End Function

        ''' <summary>
        ''' objInfo and the four fields must be non-Nothing; the first mismatch, checked in the
        ''' order Contact, Name, Location, InternalNumber, returns False.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CUserContanct) As Boolean

            With objInfo
                If (Me.Contact.Equals(.Contact) = False) Then
                    Return False
                End If
                If (Me.Name.Equals(.Name) = False) Then
                    Return False
                End If
                If (Me.Location.Equals(.Location) = False) Then
                    Return False
                End If
                If (Me.InternalNumber.Equals(.InternalNumber) = False) Then
                    Return False
                End If
            End With

            Return True
        End Function
    End Class
End Namespace
