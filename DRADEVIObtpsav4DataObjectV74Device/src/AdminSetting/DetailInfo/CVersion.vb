Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo
''' <summary>
''' Version
''' </summary>
''' <remarks></remarks>
<System.Xml.Serialization.XmlType("Version")> _
Public Class CVersion

    ''' <summary>
    ''' Version[name]
    ''' </summary>
    ''' <remarks></remarks>
    Private myName As String        ' Name

    ''' <summary>
    ''' Version[text]
    ''' </summary>
    ''' <remarks></remarks>
    Private myCode As String        ' Version

    ''' <summary>
    ''' Version[name]
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Name() As String
        Get                         ' Name
            Return myName
        End Get
        Set(ByVal value As String)
            myName = value
        End Set
    End Property

    ''' <summary>
    ''' Version[text]
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Code() As String
        Get                         ' Code
            Return myCode
        End Get
        Set(ByVal value As String)
            myCode = value
        End Set
    End Property

    ''' <summary>
    ''' Default Constructor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' Default value initialize
        myName = ""
        ' Empty defaults keep Equals from calling .Equals on Nothing. XmlSerializer keeps them for
        ' missing elements.
        myCode = ""
    End Sub

    ''' <summary>
    ''' Copy from input CVersion object to CVersion object
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CVersion

        ' Both fields are strings, so copying the references gives an independent object.
        Dim returnValue As New CVersion()

        With returnValue

            ' Copy value for each property 
            .Name = Me.Name
            .Code = Me.Code

        End With

        ' Return
        Return returnValue

    End Function

    ''' <summary>
    ''' Compare input CVersion object is equal current CVersion object? 
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns>
    ''' True : Equal
    ''' False : Not Equal
    ''' </returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CVersion) As Boolean

        ' objInfo must not be Nothing. Name and Code are compared as exact ordinal text, so "1.0"
        ' and "1.00" differ. This is an overload only, so Object.Equals still compares references.
        With objInfo

            ' compare value of each property
            If (Not Me.Name.Equals(.Name)) Then
                Return False
            End If

            If (Not Me.Code.Equals(.Code)) Then
                Return False
            End If

        End With

        ' Equal
        Return True

    End Function

End Class
End Namespace
