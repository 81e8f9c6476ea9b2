Imports System.Xml.Serialization

Namespace Constraints
''' <summary>
''' CXmlVersion Class ()<br/>
''' </summary>
<XmlType(Namespace:="DataObjectV42.Device.Constraints")> _
Public Class CXmlVersion

    ''' <summary>Major Version</summary>
    Public Property Major() As Integer
        Get
            Return Me.myMajor
        End Get
        Set(ByVal value As Integer)
            Me.myMajor = value
        End Set
    End Property

    ''' <summary>Minor Version</summary>
    Public Property Minor() As Integer
        Get
            Return Me.myMinor
        End Get
        Set(ByVal value As Integer)
            Me.myMinor = value
        End Set
    End Property

#Region " Constructor "
    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <remarks>
    ''' Initialization of constructor.
    ''' </remarks>
    Public Sub New()

        ' A fresh version is 0.0 until set.
        Major = 0
        Minor = 0

    End Sub
#End Region


    ''' <summary>　new instance and copy of datas</summary>
    ''' <returns>copied class</returns>
    Public Function Copy() As CXmlVersion
        ' Both parts are plain Integers, so assignment is a full copy.
        Dim objNew As New CXmlVersion()
        With objNew
            .Major = Me.Major
            .Minor = Me.Minor
        End With
        Return objNew
    End Function

    ''' <summary>
    '''　objInfo を判別する事により比較の一致を判別します。<br/>
    '''　判別に使用する項目：<br/>
    '''　・<br/>
    ''' </summary>
    ''' <param name="objInfo">比較されるオブジェクト</param>
    ''' <returns>
    ''' True  : 一致<br/>
    ''' False : 不一致
    ''' </returns>
    Public Overloads Function Equals(ByVal objInfo As CXmlVersion) As Boolean
        ' Only equality is offered, with no ordering. Version 1.2 is stored as Major 1, Minor 2,
        ' and is unequal to Major 1, Minor 20. objInfo must not be Nothing.
        With objInfo

            If Me.Major.Equals(.Major) = False Then
                Return False
            End If
            If Me.Minor.Equals(.Minor) = False Then
                Return False
            End If
        End With
        Return True
    End Function

    Private myMajor As Integer
    Private myMinor As Integer

End Class
End Namespace
