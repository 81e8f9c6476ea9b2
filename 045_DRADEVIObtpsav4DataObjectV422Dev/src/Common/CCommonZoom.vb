Namespace Common
''' <summary>
''' CCommonZoom Class ()<br/>
''' </summary>
Public Class CCommonZoom

    ''' <summary>Zoom X</summary>
    Public Property X() As String
        Get
            Return Me.myX
        End Get
        Set(ByVal value As String)
            Me.myX = value
        End Set
    End Property

    ''' <summary>Zoom Y</summary>
    Public Property Y() As String
        Get
            Return Me.myY
        End Get
        Set(ByVal value As String)
            Me.myY = value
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

        ' Both start as empty strings so that Equals, which calls Equals on each field, works on a
        ' fresh object.
        X = ""
        Y = ""

    End Sub
#End Region

    ''' <summary>　new instance and copy of datas</summary>
    ''' <returns>copied class</returns>
    Public Function Copy() As CCommonZoom
        Dim objNew As New CCommonZoom()
        With objNew
            .X = Me.X
            .Y = Me.Y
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
    Public Overloads Function Equals(ByVal objInfo As CCommonZoom) As Boolean
        ' objInfo must not be Nothing. X and Y are compared as text, so "1.0" and "1" are unequal.
        With objInfo

            If Me.X.Equals(.X) = False Then
                Return False
            End If
            If Me.Y.Equals(.Y) = False Then
                Return False
            End If
        End With
        Return True
    End Function


    Private myX As String
    Private myY As String

End Class
End Namespace
