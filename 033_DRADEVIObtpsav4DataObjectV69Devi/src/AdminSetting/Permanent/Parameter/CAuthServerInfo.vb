Namespace AdminSetting.Permanent.Parameter
''' <summary>
''' Authentication Server settings for KerberosAuth
''' </summary>
''' <remarks></remarks>
Public Class CAuthServerInfo

#Region "Constructor"
    ''' <summary>
    ''' All three start empty rather than Nothing so Equals can call String.Equals on each.
    ''' </summary>
    Public Sub New()
        myAuthServer1 = ""
        myAuthServer2 = ""
        myAuthServer3 = ""
    End Sub

#End Region

#Region "Function"

    ''' <summary>
    ''' Every field is a string, so copying them gives a record that shares nothing mutable with
    ''' this one.
    ''' </summary>
    Public Function Copy() As CAuthServerInfo
        Dim objNewObj As New CAuthServerInfo

        With objNewObj
            .AuthServer1 = Me.AuthServer1
            .AuthServer2 = Me.AuthServer2
            .AuthServer3 = Me.AuthServer3
        End With
        Return objNewObj
    End Function

    ''' <summary>
    ''' Equals
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CAuthServerInfo) As Boolean
        ' Servers are compared by slot. The same two servers swapped between the primary and
        ' secondary slots count as a change. objInfo must be non-Nothing.
        With objInfo
            If Not Me.AuthServer1.Equals(.AuthServer1) Then Return False
            If Not Me.AuthServer2.Equals(.AuthServer2) Then Return False
            If Not Me.AuthServer3.Equals(.AuthServer3) Then Return False
        End With
        equals = True
    End Function

#End Region

#Region "Properties"

    Private myAuthServer1 As String
    Private myAuthServer2 As String
    Private myAuthServer3 As String

    ''' <summary>
    ''' The setting is treated as the Primary Authentication Server 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property AuthServer1() As String
        Get
            Return myAuthServer1
        End Get
        Set(ByVal Value As String)
            myAuthServer1 = Value
        End Set
    End Property
    ''' <summary>
    ''' The setting is treated as the Secondary Authentication Server 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property AuthServer2() As String
        Get
            Return myAuthServer2
        End Get
        Set(ByVal Value As String)
            myAuthServer2 = Value
        End Set
    End Property

    ''' <summary>
    ''' The setting is treated as the Tertiary Authentication Server 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property AuthServer3() As String
        Get
            Return myAuthServer3
        End Get
        Set(ByVal Value As String)
            myAuthServer3 = Value
        End Set
    End Property

#End Region

End Class

End Namespace
