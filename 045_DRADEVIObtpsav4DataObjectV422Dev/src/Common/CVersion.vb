Namespace Common
''' <summary>
''' CCommonWsdl Class (EN : The common information of the product)<br/>
''' </summary>
Public Class CCommonWsdl

    ''' <summary>
    '''Information whether WSDL is valid or not.<br/>
    ''' Possible storing values are "true" and "false".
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
    '''WSD Ver (Define to 1.1 .)<br/>
    '''Consisting of the element::maior and minor .
    ''' </summary>
    Public Property Version() As CCommonWsdlVersion
        Get
            Return Me.myVersion
        End Get
        Set(ByVal value As CCommonWsdlVersion)
            Me.myVersion = value
        End Set
    End Property


#Region " Constructor "
    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <remarks>
    ''' Initialization of constructor.
    ''' </remarks>
    Public Sub New()

        ' Starting from an empty string and a fresh version object lets Equals run on a new
        ' instance. Equals calls Equals on each field itself, so a field left as Nothing would
        ' throw there.
        Enable = ""
        Version = New CCommonWsdlVersion


    End Sub
#End Region

    ''' <summary>　new instance and copy of datas</summary>
    ''' <returns>copied class</returns>
    Public Function Copy() As CCommonWsdl
        ' Version gets its own copy, so changing the copy's version leaves this object alone.
        ' Enable needs no copy because String is immutable.
        Dim objNew As New CCommonWsdl()
        With objNew
            .Enable = Me.Enable
            .Version = Me.Version.Copy
        End With
        Return objNew
    End Function

    ''' <summary>
    ''' objInfo must not be Nothing, because With dereferences it at once. Enable is compared
    ''' ordinally and case-sensitively, so "True" does not equal "true". This is an overload, not an
    ''' override: Object.Equals and GetHashCode keep reference behaviour.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CCommonWsdl) As Boolean
        With objInfo

            If Me.Enable.Equals(.Enable) = False Then
                Return False
            End If
            If Me.Version.Equals(.Version) = False Then
                Return False
            End If
        End With
        Return True
    End Function


    Private myEnable As String
    Private myVersion As CCommonWsdlVersion

End Class

''' <summary>
''' Major and minor are held as text, so "1" and "01" compare unequal even though they read as the
''' same number.
''' </summary>
Public Class CCommonWsdlVersion
    ''' <summary>
    ''' WSD_Maior = 1
    ''' </summary>
    Public Property Maior() As String
        Get
            Return Me.myMaior
        End Get
        Set(ByVal value As String)
            Me.myMaior = value
        End Set
    End Property
    ''' <summary>
    ''' WSD_Minor = 1<br/>
    ''' interpretation of wsdl.xml
    ''' </summary>
    Public Property Minor() As String
        Get
            Return Me.myMinor
        End Get
        Set(ByVal value As String)
            Me.myMinor = value
        End Set
    End Property


#Region " Constructor "
    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <remarks>
    ''' Initialization of constructor.
    ''' </remarks>
    Public Sub New()

        ' Empty strings keep Equals usable on a fresh instance, since it calls Equals on each
        ' field.
        Maior = ""
        Minor = ""

    End Sub
#End Region

    ''' <summary>　new instance and copy of datas</summary>
    ''' <returns>copied class</returns>
    Public Function Copy() As CCommonWsdlVersion
        Dim objNew As New CCommonWsdlVersion()
        With objNew
            .Maior = Me.Maior
            .Minor = Me.Minor
        End With
        Return objNew
    End Function

    ''' <summary>
    ''' objInfo must not be Nothing. Maior is checked first, and the method returns False at the
    ''' first difference.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CCommonWsdlVersion) As Boolean
        With objInfo

            If Me.Maior.Equals(.Maior) = False Then
                Return False
            End If
            If Me.Minor.Equals(.Minor) = False Then
                Return False
            End If
        End With
        Return True
    End Function


    Private myMaior As String
    Private myMinor As String

End Class
End Namespace
