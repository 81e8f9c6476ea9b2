Namespace AdminSetting.Permanent
''' <summary>
''' Administrator contact details. All three values start as empty strings, not Nothing, so Copy and
''' Equals work on a fresh instance without any setup.
''' </summary>
Public Class CAdmin
#Region "Properti"

    ''' <summary>
    ''' <para>Permission : </para>
    ''' <para>Web Connection : Secure to Develop, Read</para>
    ''' <para>Remote Access : Disallow</para>
    ''' </summary>
    Public Property Name() As String
        Get
            Return myName
        End Get
        Set(ByVal Value As String)
            myName = Value
        End Set
    End Property
    Private myName As String = ""
    ''' <summary>
    ''' <para>Permission : </para>
    ''' <para>Web Connection : Secure to Develop, Read</para>
    ''' <para>Remote Access : Disallow</para>
    ''' </summary>
    Public Property InternalTelephone() As String
        Get
            Return myInternalTelephone
        End Get
        Set(ByVal Value As String)
            myInternalTelephone = Value
        End Set
    End Property
    Private myInternalTelephone As String = ""
    ''' <summary>
    ''' <para>Permission : </para>
    ''' <para>Web Connection : Secure to Develop, Read</para>
    ''' <para>Remote Access : Disallow</para>
    ''' </summary>
    Public Shadows Property Address() As String
        Get
            Return myAddress
        End Get
        Set(ByVal Value As String)
            myAddress = Value
        End Set
    End Property
    Private myAddress As String = ""
#End Region

#Region "Constructor"
    Public Sub New()
    End Sub
#End Region

#Region "Copy"
    ''' <summary>
    ''' Assigning the strings is enough for an independent copy, because strings are immutable.
    ''' </summary>
    Public Function Copy() As CAdmin
        Dim objInfo As New CAdmin()

        With objInfo
            .Name = Name
            .InternalTelephone = InternalTelephone
            .Address = Address
        End With

        Return objInfo
    End Function
#End Region

#Region "Equal"
    ''' <summary>
    ''' Comparison is case-sensitive, so "Abc" and "abc" differ. Passing Nothing, or setting any
    ''' property to Nothing, makes this throw NullReferenceException.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CAdmin) As Boolean
        With objInfo
            If Not Name.Equals(.Name) Then Return False
            If Not InternalTelephone.Equals(.InternalTelephone) Then Return False
            If Not Address.Equals(.Address) Then Return False
        End With
        Return True
    End Function
#End Region


End Class

End Namespace
