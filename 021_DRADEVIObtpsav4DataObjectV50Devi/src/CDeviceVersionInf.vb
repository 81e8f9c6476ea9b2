' Pairs the MIBVersionInf and OpenApiVersionInf parts. The constructor creates both, Copy replaces
' each with its own Copy, and Equals requires both parts to compare equal, checking MIBVersionInf
' first.
Option Strict On

<System.Xml.Serialization.XmlType(Namespace:="DataObjectV50.Device")> _
Public Class CDeviceVersionInf

#Region "プロパティ"
    Private myMIBVersionInf As Version.CMibVersionInf
    Private myOpenApiVersionInf As Version.COpenAPIVersionInf

    Public Property MIBVersionInf() As Version.CMibVersionInf
        Get
            Return myMIBVersionInf
        End Get
        Set(ByVal Value As Version.CMibVersionInf)
            myMIBVersionInf = Value
        End Set
    End Property
    Public Property OpenApiVersionInf() As Version.COpenAPIVersionInf
        Get
            Return myOpenApiVersionInf
        End Get
        Set(ByVal Value As Version.COpenAPIVersionInf)
            myOpenApiVersionInf = Value
        End Set
    End Property
#End Region

#Region "初期化メソッド"

    ''' <summary>
    ''' Both parts exist after construction, which Copy and Equals rely on because they call into
    ''' the parts unchecked.
    ''' </summary>
    Public Sub New()
        myMIBVersionInf = New Version.CMibVersionInf
        myOpenApiVersionInf = New Version.COpenAPIVersionInf

    End Sub
#End Region

#Region "データ複製用メソッド"

    Public Function Copy() As CDeviceVersionInf
        Dim objInfo As New CDeviceVersionInf
        With objInfo
            .MIBVersionInf = Me.MIBVersionInf.Copy()
            .OpenApiVersionInf = Me.OpenApiVersionInf.Copy()
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' Returns False as soon as the MIBVersionInf part differs, without reading the other part.
    ''' objInfo must not be Nothing.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CDeviceVersionInf) As Boolean
        With objInfo
            If Me.MIBVersionInf.Equals(.MIBVersionInf) = False Then Return False
            If Me.OpenApiVersionInf.Equals(.OpenApiVersionInf) = False Then Return False
        End With
        Return True
    End Function
#End Region

End Class
