Namespace AdminSetting.DetailInfo.Parameter
''' <summary>
''' The XML type name is "Adf", so renaming the class leaves the serialized output unchanged.
''' </summary>
<System.Xml.Serialization.XmlType("Adf")> _
Public Class CAdf
    Private myInstalled As String    ' Equipped
    Private myType As String ' Type

    ''' <summary>
    ''' Equipped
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
    ''' Type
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
    ''' Default Contructor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' Default value initialize
        myInstalled = ""
        ' Empty defaults let Equals call .Equals on each property without a null check.
        myType = ""
    End Sub

    ''' <summary>
    ''' Copy from input CAdf object to CAdf object
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CAdf

        Dim returnValue As New CAdf()

        With returnValue

            ' Copy value for each property 
            .Installed = Me.Installed
            ' Strings cannot change, so copying the references still gives an independent object.
            .Type = Me.Type

        End With

        ' Return
        Return returnValue

    End Function

    ''' <summary>
    ''' Compare input CAdf object is equal current CAdf object? 
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns>
    ''' True : Equal
    ''' False : Not Equal
    ''' </returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CAdf) As Boolean

        ' objInfo must not be Nothing, or reading its properties throws NullReferenceException.
        ' Comparison is ordinal and case-sensitive.
        With objInfo

            ' compare value of each property
            If (Not Me.Installed.Equals(.Installed)) Then
                Return False
            End If

            If (Not Me.Type.Equals(.Type)) Then
                Return False
            End If

        End With

        ' Equal
        Return True

    End Function

End Class
End Namespace
