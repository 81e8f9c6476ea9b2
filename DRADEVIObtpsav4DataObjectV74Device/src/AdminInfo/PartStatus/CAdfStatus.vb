' Holds four string properties, Type, PaperExist, Open and TemporaryRescue, each initialised to
' empty by its field initializer. Copy duplicates all four fields, and an overloaded Equals
' compares all four as exact text. XmlType places the class in its own XML namespace for
' XmlSerializer.
Option Explicit On
Option Strict On
Imports System.Xml.Serialization

Namespace AdminInfo.PartStatus
    <XmlType(Namespace:="DataObjectV74.Device.AdminInfo.PartStatus")> _
    Public Class CAdfStatus

#Region "Member"
        Private myType As String = ""

        Private myPaperExist As String = ""

        Private myOpen As String = ""

        Private myTemporaryRescue As String = ""

#End Region

#Region "Property"
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        Public Property PaperExist() As String
            Get
                Return myPaperExist
            End Get
            Set(ByVal value As String)
                myPaperExist = value
            End Set
        End Property

        Public Property Open() As String
            Get
                Return myOpen
            End Get
            Set(ByVal value As String)
                myOpen = value
            End Set
        End Property

        Public Property TemporaryRescue() As String
            Get
                Return myTemporaryRescue
            End Get
            Set(ByVal value As String)
                myTemporaryRescue = value
            End Set
        End Property

#End Region

#Region "Constructor"
        ''' <summary>
        ''' Field initializers run after MyBase.New(), so every new object starts with four empty
        ''' strings rather than Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub
#End Region

#Region "Instance"

        ''' <summary>
        ''' All four strings are copied. A field added to the class must also be added here and in
        ''' Equals, or copies and comparisons silently skip it.
        ''' </summary>
        Public Function Copy() As CAdfStatus
            Dim theNew As New CAdfStatus()
            With theNew
                .Type = Type
                .PaperExist = PaperExist
                .Open = Open
                .TemporaryRescue = TemporaryRescue

            End With
            Return theNew
        End Function

        ''' <summary>
        ''' Overloads adds a typed Equals beside Object.Equals without replacing it, so collections
        ''' still compare CAdfStatus objects by reference. This method checks the four fields in
        ''' order and returns False at the first ordinal, case-sensitive mismatch.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAdfStatus) As Boolean
            Dim du As CAdfStatus = objInfo
            With du
                If Type.Equals(du.Type) = False Then
                    Return False
                End If

                If PaperExist.Equals(du.PaperExist) = False Then
                    Return False
                End If

                If Open.Equals(du.Open) = False Then
                    Return False
                End If

                If TemporaryRescue.Equals(du.TemporaryRescue) = False Then
                    Return False
                End If
            End With
            'もし、すべてのフィールドが一致していたら、"True"を返す
            Return True
        End Function
#End Region

    End Class

End Namespace
