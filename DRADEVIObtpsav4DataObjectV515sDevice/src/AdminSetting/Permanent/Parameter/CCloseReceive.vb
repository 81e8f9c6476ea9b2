Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' Class for Close Receive
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCloseReceive
        ''' <summary>
        ''' Both members start empty and are copied and compared as plain strings, with no format
        ''' check in this class.
        ''' </summary>
        Private myCloseOn As String = ""
        Private myPassword As String = ""

        ''' <summary>Gets or sets Close On</summary>
        ''' <value></value>
        ''' <returns>String</returns>
        ''' <remarks></remarks>
        Public Property CloseOn() As String
            Get
                Return myCloseOn
            End Get
            Set(ByVal Value As String)
                myCloseOn = Value
            End Set
        End Property

        ''' <summary>Gets or sets Password</summary>
        ''' <value></value>
        ''' <returns>String</returns>
        ''' <remarks></remarks>
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property

        ''' <summary>
        ''' Deep copy of CCloseReceive
        ''' </summary>
        ''' <returns>Copied CCloseReceive</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCloseReceive
            Dim objTmp As New CCloseReceive()
            With objTmp
                .CloseOn = CloseOn
                .Password = Password
            End With
            Return objTmp
        End Function

        ''' <summary>
        ''' Compare the property with specified object's.
        ''' </summary>
        ''' <param name="objInfo">Specified object to be compared</param>
        ''' <returns>If all property values are equal, returns True. Otherwise, returns False</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CCloseReceive) As Boolean
            ' objInfo must not be Nothing, and neither string on this side may be Nothing. The
            ' comparison is ordinal and case-sensitive, and this applies to Password too.
            With objInfo
                If Me.CloseOn.Equals(.CloseOn) = False Then
                    Return False
                End If
                If Me.Password.Equals(.Password) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
