Imports System.Xml.Serialization
Namespace AdminSetting.DetailInfo
''' <summary>
''' Unlike its sibling classes, this class has no XmlType attribute, so its XML type name is the
''' class name CSensor.
''' </summary>
Public Class CSensor

#Region " Constant "

    ''' <summary>
    ''' The default is FullColor, so a new CSensor reports IsColor as True until ColorSpace is set
    ''' to something else.
    ''' </summary>
    Private Const COLORSPACE_COLOR As String = "FullColor"
#End Region

#Region "Constructor"

    ''' <summary>
    ''' Default Constructor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        Me.myColorSpace = COLORSPACE_COLOR
    End Sub
#End Region

#Region "Public Method"

    ''' <summary>
    ''' copy from this instance and make another instance
    ''' </summary>
    ''' <returns>new instance</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CSensor
        Dim Info As New CSensor
        Info.ColorSpace = Me.ColorSpace
        Return Info
    End Function

    ''' <summary>
    ''' Check other object and Return true if same
    ''' </summary>
    ''' <param name="objInfo">object to compare from me</param>
    ''' <returns>true:all values of argument are same as my values false:any value of argument is different</returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CSensor) As Boolean

        ' This throws if Me.ColorSpace is Nothing. If only the argument's value is Nothing, it
        ' returns False.
        If Me.ColorSpace.Equals(objInfo.ColorSpace) = False Then
            Return False
        End If

        Return True

    End Function

#End Region

#Region "Public Properties"

    ''' <summary>
    ''' ColorSpace property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ColorSpace() As String
        Set(ByVal Value As String)
            Me.myColorSpace = Value
        End Set
        Get
            Return Me.myColorSpace
        End Get
    End Property
    Private myColorSpace As String

    ''' <summary>
    ''' IsColor Property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property IsColor() As Boolean
        Get
            ' Only an exact, case-sensitive match with FullColor counts as colour. For example,
            ' "fullcolor", "", Nothing or any other space all return False.
            If myColorSpace Is Nothing OrElse "".Equals(myColorSpace) Then
                Return False
            ElseIf COLORSPACE_COLOR.Equals(myColorSpace) Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property
#End Region

End Class
End Namespace
