Imports System.Xml.Serialization
Imports System.Xml.Schema

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' Serialized by property name under this namespace. Enable defaults to the text "False", the
    ''' same form CStr(False) produces, while Type and Density start as "".
    ''' </summary>
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CAutoErase
        Private myEnable As String = "False"
        ''' <summary>
        ''' This property get/set Enable.  
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Private myType As String = ""
        ''' <summary>
        ''' This property get/set Type.   
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        Private myDensity As String = ""
        ''' <summary>
        ''' This property get/set Density.   
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Density() As String
            Get
                Return myDensity
            End Get
            Set(ByVal Value As String)
                myDensity = Value
            End Set
        End Property

        ''' <summary>
        ''' Initialization
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' This method provides a solution of copy function that needs a copy of CAutoErase without recording setting information.
        '''          It returns an instance of CAutoErase with saving setting information.
        ''' </summary>
        ''' <returns>CAutoErase class</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAutoErase
            Dim objInfo As New CAutoErase
            With objInfo
                ' All three members are strings, so plain assignment is a complete copy.
                .Enable = Me.Enable
                .Type = Me.Type
                .Density = Me.Density
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' This function provides a solution to comparision of current instance of class CAutoErase and its members with another instanceof class CAutoErase.
        ''' </summary>
        ''' <param name="objInfo">CAutoErase class</param>
        ''' <returns>Compare result 
        ''' <para>True: Same</para> 
        ''' <para>False: Not same</para></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CAutoErase) As Boolean
            ' Comparison is by text: "False" and "false" count as different here. objInfo and all
            ' three fields must be non-Nothing. Checking stops at the first field that differs.
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                ElseIf Me.Type.Equals(.Type) = False Then
                    Return False
                ElseIf Me.Density.Equals(.Density) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class
End Namespace
