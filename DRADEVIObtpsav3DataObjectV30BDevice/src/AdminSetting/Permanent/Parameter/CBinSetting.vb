Imports System.Xml.Serialization
Imports System.Xml.Schema

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' Two tray values held as free text, both defaulting to "". They are written to XML under
    ''' their property names.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CBinSetting
        'Tray1
        Private myTray1 As String = ""

        ''' <summary>
        ''' This property get/set Tray1 setting.   
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Tray1() As String
            Get
                Return myTray1
            End Get
            Set(ByVal Value As String)
                myTray1 = Value
            End Set
        End Property

        'Tray2
        Private myTray2 As String = ""
        ''' <summary>
        ''' This property get/set Tray2 setting.   
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Tray2() As String
            Get
                Return myTray2
            End Get
            Set(ByVal Value As String)
                myTray2 = Value
            End Set
        End Property

        ''' <summary>
        ''' Initialization
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' This method provides a solution of copy function that needs a copy of CBinSetting without recording setting information.
        '''          It returns an instance of CBinSetting with saving setting information.
        ''' </summary>
        ''' <returns>CBinSetting class</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CBinSetting
            Dim objInfo As New CBinSetting
            With objInfo
                ' String assignment is a complete copy, since strings are immutable.
                .Tray1 = Me.Tray1
                .Tray2 = Me.Tray2
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' This function provides a solution to comparision of current instance of class CBinSetting and its members with another instanceof class CBinSetting.
        ''' </summary>
        ''' <param name="objInfo">CBinSetting class</param>
        ''' <returns>Compare result 
        ''' <para>True: Same</para> 
        ''' <para>False: Not same</para></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CBinSetting) As Boolean
            ' objInfo, Tray1 and Tray2 must be non-Nothing. Tray1 is compared first, then Tray2,
            ' ordinal and case-sensitive. The first difference returns False.
            With objInfo
                If Me.Tray1.Equals(.Tray1) = False Then
                    Return False
                ElseIf Me.Tray2.Equals(.Tray2) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class
End Namespace
