Imports System.Xml.Serialization
Imports System.Xml.Schema

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' Two string settings that default to "" and are written to XML under their property names.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CBoxError
        Private myOver4Digit As String = ""
        ''' <summary>
        ''' This property get/set Over4Digit setting.   
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Over4Digit() As String
            Get
                Return myOver4Digit
            End Get
            Set(ByVal Value As String)
                myOver4Digit = Value
            End Set
        End Property

        Private myUnregisteredBox As String = ""
        ''' <summary>
        ''' This property get/set UnregisteredBox setting.   
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property UnregisteredBox() As String
            Get
                Return myUnregisteredBox
            End Get
            Set(ByVal Value As String)
                myUnregisteredBox = Value
            End Set
        End Property

        ''' <summary>
        ''' Initialization
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' This method provides a solution of copy function that needs a copy of CBoxError without recording setting information.
        '''          It returns an instance of CBoxError with saving setting information.
        ''' </summary>
        ''' <returns>CBoxError class</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CBoxError
            Dim objInfo As New CBoxError
            With objInfo
                ' String assignment gives a copy with no shared changeable state.
                .Over4Digit = Me.Over4Digit
                .UnregisteredBox = Me.UnregisteredBox
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' This function provides a solution to comparision of current instance of class CBoxError and its members with another instanceof class CBoxError.
        ''' </summary>
        ''' <param name="objInfo">CBoxError class</param>
        ''' <returns>Compare result 
        ''' <para>True: Same</para> 
        ''' <para>False: Not same</para></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CBoxError) As Boolean
            ' objInfo, Over4Digit and UnregisteredBox must be non-Nothing. Over4Digit is compared
            ' first, then UnregisteredBox, ordinal and case-sensitive.
            With objInfo
                If Me.Over4Digit.Equals(.Over4Digit) = False Then
                    Return False
                ElseIf Me.UnregisteredBox.Equals(.UnregisteredBox) = False Then
                    Return False
                End If
            End With
            Return True
        End Function


    End Class
End Namespace
