' Holds an administrator's name, internal telephone and address as strings; Copy clones them and
' Equals compares the three in order.
Namespace AdminSetting.Permanent
Public Class CAdmin

#Region "Members"
    Private myName As String
    Private myInternalTelephone As String
    Private myAddress As String
#End Region

#Region "property"

    ''' <summary>
    ''' Administrator: Name
    ''' </summary>
    ''' <value>128byte or less</value>
    Public Property Name() As String
        Get
            Return myName
        End Get
        Set(ByVal Value As String)
            myName = Value
        End Set
    End Property

    ''' <summary>
    ''' Administrator: Telephone number (Inside the company)
    ''' </summary>
    ''' <value>128byte or less</value>
    Public Property InternalTelephone() As String
        Get
            Return myInternalTelephone
        End Get
        Set(ByVal Value As String)
            myInternalTelephone = Value
        End Set
    End Property

    ''' <summary>
    ''' Administrator: Address
    ''' </summary>
    ''' <value>128byte or less</value>
    Public Property Address() As String
        Get
            Return myAddress
        End Get
        Set(ByVal Value As String)
            myAddress = Value
        End Set
    End Property

#End Region

#Region "Constractor"
    Public Sub New()
        ' All fields start as empty strings rather than Nothing, which lets Equals call
        ' String.Equals on them without a null check.
        myName = ""
        myInternalTelephone = ""
        myAddress = ""
    End Sub
#End Region

#Region "methods"

    ''' <summary>
    ''' copy
    ''' </summary>
    Public Function Copy() As CAdmin
        Dim objInfo As CAdmin

        objInfo = New CAdmin()

        ' Strings are immutable, so assigning them through the setters gives a clone whose later
        ' edits never reach this instance.
        objInfo.Name = Name
        objInfo.InternalTelephone = InternalTelephone
        objInfo.Address = Me.Address

        Return objInfo
    End Function

    ''' <summary>
    ''' Equals method
    ''' </summary>
    Overloads Function Equals(ByVal objInfo As CAdmin) As Boolean

        ' Ordinal, case-sensitive String.Equals, returning False at the first mismatch; a Nothing
        ' field on objInfo counts as a mismatch, but objInfo itself or a Nothing field on this
        ' instance throws. As an overload, it is not used by calls typed as Object.
        With objInfo
            If Not Name.Equals(.Name) Then
                Return False
            End If
            If Not InternalTelephone.Equals(.InternalTelephone) Then
                Return False
            End If
            If Not Me.Address.Equals(.Address) Then
                Return False
            End If
        End With

        Return True
    End Function

#End Region

End Class
End Namespace
