Option Strict On

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>Close receive information class</summary>
    Public Class CCloseReceive

#Region " Member "
        ''' <summary>Close receive on member variable</summary>
        Private myCloseOn As String
        ''' <summary>Password member variable</summary>
        Private myPassword As String

#End Region

#Region " Constructors & Destructors "
        ''' <summary>Constructor</summary>
        Public Sub New()
            ' Both fields start empty rather than Nothing, so Equals can run on a freshly built
            ' instance.
            myCloseOn = ""
            myPassword = ""

        End Sub
#End Region

        ''' <summary>Gets or sets the close receive property</summary>
        Public Property CloseOn() As String
            Get
                Return myCloseOn
            End Get
            Set(ByVal Value As String)
                myCloseOn = Value
            End Set
        End Property

        ''' <summary>Gets or sets the password property</summary>
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property

        ''' <summary>Copies this CCloseReceive instance</summary>
        ''' <returns>CCloseReceive instance</returns>
        Public Function Copy() As CCloseReceive
            Dim objCopy As New CCloseReceive

            With objCopy
                ' The password is copied as the same plain string.
                .CloseOn = CloseOn
                .Password = Password
            End With

            Return objCopy
        End Function

        ''' <summary>Determine whether this instance of CCloseReceive is equal to another</summary>
        ''' <param name="objInfo">Determine what to be compared</param>
        ''' <returns>Boolean value</returns>
        Public Function Equals(ByVal objInfo As CCloseReceive) As Boolean

            With objInfo
                ' Both strings are compared ordinally and case-sensitively. A Nothing argument, or
                ' a Nothing field on this side, throws NullReferenceException.
                If Not CloseOn.Equals(objInfo.CloseOn) Then Return False
                If Not Password.Equals(objInfo.Password) Then Return False
            End With

            Return True

        End Function

    End Class

End Namespace
