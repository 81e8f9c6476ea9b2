Imports System.Xml.Serialization
Imports System.Xml.Schema

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' CloseOn and Password are both written to XML as elements under their property names, and
    ''' both default to "".
    ''' </summary>
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CCloseReceive
        'CloseOn
        Private myCloseOn As String = ""
        ''' <summary>
        ''' This property get/set Close Receive Setting.   
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CloseOn() As String
            Get
                Return myCloseOn
            End Get
            Set(ByVal Value As String)
                myCloseOn = Value
            End Set
        End Property
        'Password
        Private myPassword As String = ""
        ''' <summary>
        ''' This property get/set Password.   
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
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
        ''' Initialization
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' This method provides a solution of copy function that needs a copy of CCloseReceive without recording setting information.
        '''          It returns an instance of CCloseReceive with saving setting information.
        ''' </summary>
        ''' <returns>CCloseReceive class</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCloseReceive
            Dim objInfo As New CCloseReceive
            With objInfo
                ' Both members are strings, so assignment is a complete copy.
                .CloseOn = Me.CloseOn
                .Password = Me.Password
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' This function provides a solution to comparision of current instance of class CCloseReceive and its members with another instanceof class CCloseReceive.
        ''' </summary>
        ''' <param name="objInfo">CCloseReceive class</param>
        ''' <returns>Compare result 
        ''' <para>True: Same</para> 
        ''' <para>False: Not same</para></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CCloseReceive) As Boolean
            ' objInfo, CloseOn and Password must be non-Nothing. The comparison is ordinal and
            ' case-sensitive, and the first difference returns False.
            With objInfo
                If Me.CloseOn.Equals(.CloseOn) = False Then
                    Return False
                ElseIf Me.Password.Equals(.Password) = False Then
                    Return False
                End If
            End With
            Return True
        End Function


    End Class

End Namespace
