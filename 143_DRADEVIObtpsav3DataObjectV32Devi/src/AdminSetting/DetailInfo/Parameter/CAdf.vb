Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo.Parameter
    ''' <summary>
    ''' A class to store information of ADF of the device.
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CAdf

        ''' <summary>
        ''' The layout matches CDuplex: the installed flag and type are strings that start as "", so
        ''' comparison and XML output need no null checks.
        ''' </summary>
        Private myInstalled As String = ""
        Private myType As String = ""

        ''' <summary>
        ''' Installed status of ADF
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Installed() As String
            Get
                Return myInstalled
            End Get
            Set(ByVal value As String)
                myInstalled = value
            End Set
        End Property

        ''' <summary>
        ''' Type of ADF
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        ''' <summary>
        ''' A methode copies ADF information to new CAdf class
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAdf
            ' Copying each field is a complete copy here, because strings cannot be changed in
            ' place.
            Dim objInfo As New CAdf

            With objInfo
                .Installed = Installed
                .Type = Type
            End With

            Return objInfo

        End Function

        ''' <summary>
        ''' This method is to compare with another object.
        ''' </summary>
        ''' <param name="objInfo">The another object which will be compared with this object (Type: CAdf)</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CAdf) As Boolean

            ' objInfo must not be Nothing. Installed and Type must both match exactly, letter case
            ' included, for the result to be True.
            With objInfo


                If Not Me.Installed.Equals(.Installed) Then
                    Return False
                ElseIf Not Me.Type.Equals(.Type) Then
                    Return False
                End If

            End With

            Return True
        End Function

    End Class
End Namespace
