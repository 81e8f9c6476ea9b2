Imports System.Xml.Serialization


Namespace AdminSetting.DetailInfo.Parameter

    ''' <summary>
    ''' A class to store PDL information
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CPdlInfo

        ''' <summary>
        ''' Fields start as "" so a new or deserialized object can be compared without null checks.
        ''' </summary>
        Private myPdlType As String = ""
        Private myVersion As String = ""
        ''' <summary>
        ''' ControllerInfo is plain text with no link to any CControllerInfo object, so changing a
        ''' controller entry does not update it.
        ''' </summary>
        Private myControllerInfo As String = ""


        ''' <summary>
        ''' PdlType of PDL
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PdlType() As String
            Get
                Return myPdlType
            End Get
            Set(ByVal value As String)
                myPdlType = value
            End Set
        End Property

        ''' <summary>
        ''' Version of PDL
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Version() As String
            Get
                Return myVersion
            End Get
            Set(ByVal value As String)
                myVersion = value
            End Set
        End Property

        ''' <summary>
        ''' ControllerInfo of PDL
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ControllerInfo() As String
            Get
                Return myControllerInfo
            End Get
            Set(ByVal value As String)
                myControllerInfo = value
            End Set
        End Property

        ''' <summary>
        ''' A methode copies PDL information to new CPdlInfo class
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPdlInfo
            ' All fields are strings, so the copy shares no state that could change in place.
            Dim objInfo As New CPdlInfo

            With objInfo
                .PdlType = PdlType
                .Version = Version
                .ControllerInfo = ControllerInfo
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' This method is to compare with another object.
        ''' </summary>
        ''' <param name="objInfo">The another object which will be compared with this object (Type: CPdlInfo)</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CPdlInfo) As Boolean
            ' objInfo must not be Nothing. All three values are compared as exact text with no
            ' numeric parsing, so "1.0" and "1.00" are different versions here.
            With objInfo

                If Not Me.PdlType.Equals(.PdlType) Then
                    Return False
                ElseIf Not Me.Version.Equals(.Version) Then
                    Return False
                ElseIf Not Me.ControllerInfo.Equals(.ControllerInfo) Then
                    Return False
                End If

            End With

            Return True
        End Function

    End Class

End Namespace
