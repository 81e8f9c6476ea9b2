Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    ''' <summary>SNMP General Settings Class</summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Network.Parameter")> _
    Public Class CCommunity

        ''' <summary>Set: Read and Write / Constant : "ReadWrite"</summary>
        Public Const AccessRight_ReadWrite As String = "ReadWrite"
        ''' <summary>Set: Read only / Constant : "ReadOnly"</summary>
        Public Const AccessRight_ReadOnly As String = "ReadOnly"

        ''' <summary>Serial number</summary>
        ''' <remarks></remarks>
        Private myIndex As String = ""
        ''' <summary>
        ''' Serial number
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Index() As String
            Get
                Return Me.myIndex
            End Get
            Set(ByVal strIndex As String)
                ' Index is text and starts as "". Nothing here ties it to the item's position in
                ' CCommunityList or keeps it unique.
                Me.myIndex = strIndex
            End Set
        End Property

        ''' <summary>Communit name </summary>
        ''' <remarks></remarks>
        Private myCommunityName As String = ""
        ''' <summary>
        ''' Communit name
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CommunityName() As String
            Get
                Return Me.myCommunityName
            End Get
            Set(ByVal strCommunityName As String)
                Me.myCommunityName = strCommunityName
            End Set
        End Property

        ''' <summary>Access right</summary>
        ''' <remarks></remarks>
        Private myAccessRight As String = ""
        ''' <summary>
        ''' Access right
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AccessRight() As String
            Get
                Return Me.myAccessRight
            End Get
            Set(ByVal strAccessRight As String)
                ' AccessRight starts as "" rather than one of the AccessRight_* constants, and the
                ' setter accepts any text. An item may therefore match neither constant.
                Me.myAccessRight = strAccessRight
            End Set
        End Property

        ''' <summary>Costructor</summary>
        Public Sub New()
        End Sub

        ''' <summary>Copy all property</summary>
        ''' <returns>Same object</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCommunity
            Dim objInfo As New CCommunity

            With objInfo
                .Index = Me.Index
                .CommunityName = Me.CommunityName
                .AccessRight = Me.AccessRight
            End With

            Return objInfo
        End Function

        ''' <summary>Check all property is equal</summary>
        ''' <param name="objInfo">checked object</param>
        ''' <returns>True:Same
        ''' False:Not Same</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CCommunity) As Boolean
            With objInfo
                ' objInfo must not be Nothing. All three fields are compared case-sensitively, so
                ' "readonly" does not match AccessRight_ReadOnly.
                If Not Me.Index.Equals(.Index) Then
                    Return False
                End If
                If Not Me.CommunityName.Equals(.CommunityName) Then
                    Return False
                End If
                If Not Me.AccessRight.Equals(.AccessRight) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class

End Namespace
