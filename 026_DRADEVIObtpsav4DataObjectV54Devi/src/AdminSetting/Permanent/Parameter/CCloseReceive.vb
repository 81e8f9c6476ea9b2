' Holds two strings, CloseOn and Password. Copy produces a new instance holding the same two
' values, and Equals compares them in that order.
Option Explicit On
Option Strict On
Namespace AdminSetting.Permanent.Parameter
#Region " CCloseReceive Class "
    Public Class CCloseReceive

#Region " Properties "

        ''' ----------------------------------------------------------------------
        '''  Property
        ''' ----------------------------------------------------------------------
        Private myCloseOn As String = ""
        ''' <summary>
        ''' No validation or normalisation: whatever string is set, including Nothing, is stored and
        ''' later compared as is.
        ''' </summary>
        Public Property CloseOn() As String
            Get
                Return myCloseOn
            End Get
            Set(ByVal value As String)
                myCloseOn = value
            End Set
        End Property

        Private myPassword As String = ""
        ''' <summary>
        ''' Kept and copied as plain text: Copy hands the same string to the new instance, and
        ''' Equals compares it exactly.
        ''' </summary>
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal value As String)
                myPassword = value
            End Set
        End Property

#End Region

#Region " Constractor "

        ''' ----------------------------------------------------------------------
        '''  Constractor
        ''' ----------------------------------------------------------------------
        Public Sub New()
        End Sub

#End Region

#Region " Method "

        ''' ----------------------------------------------------------------------
        '''  Method
        ''' ----------------------------------------------------------------------
        Public Function Copy() As CCloseReceive

            Dim objInfo As New CCloseReceive

            With objInfo
                .CloseOn = Me.CloseOn
                .Password = Me.Password
            End With

            Return objInfo

        End Function

        ''' <summary>
        ''' Ordinal, case-sensitive comparison. A Nothing value on objInfo's side just gives False.
        ''' A Nothing CloseOn or Password on this instance, or a Nothing objInfo, throws
        ''' NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCloseReceive) As Boolean

            With objInfo

                If (Not CloseOn.Equals(.CloseOn)) Then
                    Return False
                End If

                If (Not Password.Equals(.Password)) Then
                    Return False
                End If

            End With

            Return True

        End Function

#End Region

    End Class
#End Region
End Namespace
