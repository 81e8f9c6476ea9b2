' Describes Active Directory domain entries as three text fields (an index, an entry flag and a
' domain name), plus a typed list of them for XML serialization. Both classes offer Copy and
' Equals, and the list copies and compares item by item through the entry's own methods.
Imports DRADEVIO.bt.psa.v2.DataObject

Namespace UserAuth.Parameter


    <System.Xml.Serialization.XmlType(TypeName:="ActiveDirectoryDomainInfo")> _
    Public Class CActiveDirectoryDomainInfo

        ''' <summary>
        ''' All three values are strings, so they round-trip through XML as text. A new entry is
        ''' index "1", not entered ("False"), with an empty domain.
        ''' </summary>
        Private myIndex As String = "1"
        Private myEntry As String = "False"
        Private myActiveDirectoryDomain As String = ""


#Region "Constructor"

        ''' <summary>
        ''' Constructor
        ''' </summary>
        Public Sub New()

        End Sub

#End Region

        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property

        Public Property Entry() As String
            Get
                Return myEntry
            End Get
            Set(ByVal Value As String)
                myEntry = Value
            End Set
        End Property

        Public Property ActiveDirectoryDomain() As String
            Get
                Return myActiveDirectoryDomain
            End Get
            Set(ByVal Value As String)
                myActiveDirectoryDomain = Value
            End Set
        End Property

#Region "Copy Function"
        ''' <summary>
        ''' Copy Function
        ''' </summary>
        Public Function Copy() As CActiveDirectoryDomainInfo

            ' Strings are immutable, so assigning the three fields gives a fully independent copy.
            Dim nRet As New CActiveDirectoryDomainInfo()

            With nRet
                .Index = Index
                .Entry = Entry
                .ActiveDirectoryDomain = ActiveDirectoryDomain
            End With

            Return nRet

        End Function
#End Region

#Region "Equals function"
        ''' <summary>
        ''' Overrides Equals Function.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CActiveDirectoryDomainInfo) As Boolean
            ' Compares the three fields with ordinal, case-sensitive String.Equals and stops at
            ' the first difference. objInfo must not be Nothing, and neither may this instance's
            ' fields, since Equals is called on them.
            With objInfo

                If Not Index.Equals(.Index) Then
                    Return False
                End If

                If Not Entry.Equals(.Entry) Then
                    Return False
                End If

                If Not ActiveDirectoryDomain.Equals(.ActiveDirectoryDomain) Then
                    Return False
                End If

            End With

            Return True

        End Function
#End Region

    End Class


    ''' <summary>
    ''' Typed list over CollectionBase. Add rejects Nothing through CollectionBase validation, and
    ''' IndexOf, Remove and Contains match by reference because the item class does not override
    ''' Object.Equals.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="ActiveDirectoryDomainInfoList")> _
    Public Class CActiveDirectoryDomainInfoList
        Inherits CollectionBase

#Region "Constructor"

        ''' <summary>
        ''' Constructor
        ''' </summary>
        Public Sub New()
        End Sub

#End Region

#Region "Item"
        Default Public Property Item(ByVal index As Integer) As CActiveDirectoryDomainInfo
            Get
                Return CType(List(index), CActiveDirectoryDomainInfo)
            End Get
            Set(ByVal Value As CActiveDirectoryDomainInfo)
                List(index) = Value
            End Set
        End Property
#End Region

#Region "Add"
        Public Function Add(ByVal value As CActiveDirectoryDomainInfo) As Integer

            Return (List.Add(value))

        End Function

        Public Function IndexOf(ByVal value As CActiveDirectoryDomainInfo) As Integer

            Return (List.IndexOf(value))

        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CActiveDirectoryDomainInfo)

            List.Insert(index, value)

        End Sub

        Public Sub Remove(ByVal value As CActiveDirectoryDomainInfo)

            List.Remove(value)

        End Sub

        Public Function Contains(ByVal value As CActiveDirectoryDomainInfo) As Boolean


            Return (List.Contains(value))

        End Function
#End Region

#Region "Copy function."
        ''' <summary>
        ''' Copy function.
        ''' </summary>
        Public Function Copy() As CActiveDirectoryDomainInfoList
            ' Deep copy: each item is copied in order through its own Copy.
            Dim objRet As New CActiveDirectoryDomainInfoList
            Dim i As Integer

            For i = 0 To Count - 1
                objRet.Add(Me(i).Copy())
            Next

            Return objRet
        End Function
#End Region

#Region "Equals function."
        ''' <summary>
        ''' Equals function.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CActiveDirectoryDomainInfoList) As Boolean
            ' Order-sensitive: equal only with the same count and pairwise-equal items at each
            ' position. Nothing gives False.
            Dim i As Integer

            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Count Then
                Return False
            End If

            For i = 0 To Count - 1
                If Not objInfo.Item(i).Equals(Me(i)) Then
                    Return False
                End If
            Next

            Return True
        End Function
#End Region

    End Class

End Namespace
