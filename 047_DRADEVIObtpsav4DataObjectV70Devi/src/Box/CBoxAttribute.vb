Imports System.Xml.Serialization

Namespace Box
''' <summary>
''' Category, type and access attribute of one box. BoxType and Attribute are plain strings, and
''' nothing here restricts them to the constants below.
''' </summary>
<XmlType(Namespace:="DataObjectV70.Device.Box")>
Public Class CBoxAttribute

    ' [PrivateBox]
    Private myCategory As String
    ' [BoxType]  
    Private myBoxType As String
    ' [Attribute] 
    Private myAttribute As String

    ''' <summary>
    ''' Box Attribute
    '''     BoxAttribute = [Private] - A private box is used exclusively by one 
    '''                                registered unique user. 
    '''                    [Public]  - A public box is used exclusively by unspecified users. 
    '''                    [Private and Public] - This type is combination of [Private Box] and [Public Box].
    '''                    [All attribute] - This type is combination of [Private Box], [Public Box] and [Group Box].
    '''                    [Group]   - A group box is used by users who are registered in the designated user group.
    '''                    [Group and Public]    - This type is combination of [Group Box] and [Public Box].
    '''                    [Group and Private]   - This type is combination of [Group Box] and [Private Box].
    ''' </summary>
    ''' <remarks></remarks>
    ''' 
    Public Const Attribute_Private As String = "Private"
    ''' <summary>
    ''' Equals compares these strings ordinally and case-sensitively, so Attribute must be set to
    ''' exactly these spellings for two attributes to match.
    ''' </summary>
    Public Const Attribute_Public As String = "Public"
    Public Const Attribute_PrivateAndPublic As String = "PrivateAndPublic"
    Public Const Attribute_AllAttribute As String = "AllAttribute"
    Public Const Attribute_Group As String = "Group"
    Public Const Attribute_GroupAndPublic As String = "GroupAndPublic"
    Public Const Attribute_GroupAndPrivate As String = "GroupAndPrivate"

    ''' <summary>
    ''' BoxType = [User] - This is actually the "Private Box" and "Public Box"
    '''           [Relay] - It is the box for Mailbox(Relayed Fax)
    '''           [BulletinBoard] - It is the box for Bulletin Board
    ''' </summary>
    ''' <remarks></remarks>
    Public Const BoxType_User As String = "User"
    Public Const BoxType_Relay As String = "Relay"
    Public Const BoxType_BulletinBoard As String = "BulletinBoard"

    ''' <summary>
    ''' BoxInformation
    ''' </summary>
    ''' <remarks></remarks>    
    Public Property Category() As String
        Get
            Return Me.myCategory
        End Get
        Set(ByVal Value As String)
            Me.myCategory = Value
        End Set
    End Property

    Public Property BoxType() As String
        Get
            Return Me.myBoxType
        End Get
        Set(ByVal Value As String)
            Me.myBoxType = Value
        End Set
    End Property

    Public Property Attribute() As String
        Get
            Return Me.myAttribute
        End Get
        Set(ByVal Value As String)
            Me.myAttribute = Value
        End Set
    End Property

    ''' <summary>
    ''' constructor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' A new attribute describes a public user box in the "Functional" category.
        myCategory = "Functional"
        myBoxType = BoxType_User
        myAttribute = Attribute_Public
    End Sub

    ''' <summary>
    ''' Copy
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CBoxAttribute
        ' All three fields are strings, so the copy does not change when this instance is later
        ' modified.
        Dim target As New CBoxAttribute

        target.Category = Category
        target.BoxType = BoxType
        target.Attribute = Attribute

        Copy = target
    End Function

    ''' <summary>
    ''' Equals
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CBoxAttribute) As Boolean
        ' objInfo must not be Nothing, and neither may this instance's three strings, or a
        ' NullReferenceException is thrown. Comparison is ordinal: "public" does not match
        ' "Public". The first differing field decides the result.
        With objInfo
            If Not Category.Equals(.Category) Then
                Equals = False
            ElseIf Not BoxType.Equals(.BoxType) Then
                Equals = False
            ElseIf Not Attribute.Equals(.Attribute) Then
                Equals = False
            Else
                Equals = True
            End If
        End With
    End Function
End Class
End Namespace
