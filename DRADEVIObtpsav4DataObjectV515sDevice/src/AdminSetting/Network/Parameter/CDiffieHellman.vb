Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    ''' <summary>
    ''' Class to hold Diffie-Hellman information
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Network.Parameter")> _
    Public Class CDiffieHellman
        ''' <summary>
        ''' list of individual Diffie-Hellman information
        ''' </summary>
        ''' <remarks></remarks>
        Private myDiffieHellmanList As CDiffieHellmanList

        ''' <summary>
        ''' list of individual Diffie-Hellman information
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DiffieHellmanList() As CDiffieHellmanList
            Get
                Return Me.myDiffieHellmanList
            End Get
            Set(ByVal objDiffieHellmanList As CDiffieHellmanList)
                Me.myDiffieHellmanList = objDiffieHellmanList
            End Set
        End Property

        ''' <summary>
        ''' Default Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Creating the list here keeps DiffieHellmanList non-Nothing for Copy. Copy calls
            ' .Copy on the list and would throw on Nothing.
            myDiffieHellmanList = New CDiffieHellmanList
        End Sub

        ''' <summary>
        ''' Copy Function
        ''' </summary>
        ''' <returns>CDiffieHellman</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDiffieHellman
            Dim objInfo As New CDiffieHellman
            With objInfo
                .DiffieHellmanList = Me.DiffieHellmanList.Copy
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Equals Function
        ''' </summary>
        ''' <param name="objInfo">CDiffieHellman</param>
        ''' <returns>True:Same, False:Not same</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CDiffieHellman) As Boolean
            With objInfo
                ' The list's Equals returns False when its argument is Nothing. An objInfo whose
                ' list was set to Nothing therefore compares unequal instead of throwing, but a
                ' Nothing list on this side still throws.
                If Not Me.DiffieHellmanList.Equals(.DiffieHellmanList) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

End Namespace
