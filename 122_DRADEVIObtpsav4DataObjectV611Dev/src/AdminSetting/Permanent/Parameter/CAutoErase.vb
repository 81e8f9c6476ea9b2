Namespace AdminSetting.Permanent.Parameter
''' <summary>
''' Auto Erase Settings refers to the application which will erase the saved data
''' when the job is completed.
''' </summary>
''' <remarks></remarks>
Public Class CAutoErase

#Region "Constructor"
    Public Sub New()
        ' Enable is text and starts as "False". Type and Density start empty so Equals never calls
        ' into Nothing on this side.
        myEnable = "False"
        myType = ""
        myDensity = ""
    End Sub

#End Region

#Region "Function"

    ''' <summary>
    ''' All three fields are strings, so copying them gives a record that shares nothing mutable
    ''' with this one.
    ''' </summary>
    Public Function Copy() As CAutoErase
        Dim objNewObj As New CAutoErase

        With objNewObj
            .Enable = Me.Enable
            .Type = Me.Type
            .Density = Me.Density
        End With
        Return objNewObj
    End Function

    ''' <summary>
    ''' Equals
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CAutoErase) As Boolean
        ' Comparison is ordinal and runs in field order. objInfo must be non-Nothing, and the
        ' first mismatch returns False.
        With objInfo
            If Not Me.Enable.Equals(.Enable) Then Return False
            If Not Me.Type.Equals(.Type) Then Return False
            If Not Me.Density.Equals(.Density) Then Return False
        End With
        equals = True
    End Function

#End Region

#Region "Properties"

    Private myEnable As String
    Private myType As String
    Private myDensity As String

    ''' <summary>
    ''' Enable Auto Erase.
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
    ''' <summary>
    ''' Select type of Erase for "Prerun" or "After Job".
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
    ''' <summary>
    ''' Display the detail at the job status when the machine is in HDD Erase Mode.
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

#End Region

End Class
End Namespace
