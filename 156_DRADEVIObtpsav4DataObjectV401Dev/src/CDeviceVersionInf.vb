' Pairs two version-information child objects, one for MIB and one for OpenAPI, each created with
' the instance, and offers a combined copy and comparison. XmlSerializer places the type in the
' DataObjectV401.Device namespace.
Option Strict On

''' <summary>
''' DeviceVersionInf
''' </summary>
''' <remarks></remarks>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV401.Device")> Public Class CDeviceVersionInf

#Region "プロパティ"


    ''' <summary>
    ''' MIBVersionInf
    ''' </summary>
    ''' <remarks></remarks>
    Private myMIBVersionInf As New Version.CMibVersionInf
    ''' <summary>
    ''' MIBVersionInf
    ''' </summary>
    ''' <remarks></remarks>
    Public Property MIBVersionInf() As Version.CMibVersionInf
        Get
            Return Me.myMIBVersionInf
        End Get
        Set(ByVal Value As Version.CMibVersionInf)
            Me.myMIBVersionInf = Value
        End Set
    End Property

    ''' <summary>
    ''' OpenApiVersionInf
    ''' </summary>
    ''' <remarks></remarks>
    Private myOpenApiVersionInf As New Version.COpenAPIVersionInf
    ''' <summary>
    ''' OpenApiVersionInf
    ''' </summary>
    ''' <remarks></remarks>
    Public Property OpenApiVersionInf() As Version.COpenAPIVersionInf
        Get
            Return Me.myOpenApiVersionInf
        End Get
        Set(ByVal Value As Version.COpenAPIVersionInf)
            Me.myOpenApiVersionInf = Value
        End Set
    End Property

#End Region

#Region "コンストラクタ"

#End Region

#Region "Function"

    ''' <summary>
    ''' コピー
    ''' </summary>
    ''' <returns>コピー結果</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CDeviceVersionInf

        ' Each child is replaced by what its own Copy returns, so the depth of the copy rests on
        ' those two methods.
        Dim cls As New CDeviceVersionInf

        With cls
            .MIBVersionInf = Me.MIBVersionInf.Copy()
            .OpenApiVersionInf = Me.OpenApiVersionInf.Copy()

        End With

        Copy = cls
    End Function

    ''' <summary>
    ''' 比較
    ''' </summary>
    ''' <returns>比較結果</returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CDeviceVersionInf) As Boolean

        ' MIBVersionInf is compared first, and a mismatch returns False before OpenApiVersionInf
        ' is looked at. objInfo and all four children must be non-Nothing. Being Overloads, this
        ' sits beside Object.Equals, so a call through an Object-typed reference doesn't reach it.
        With objInfo

            If Not (Me.MIBVersionInf.Equals(.MIBVersionInf)) Then
                Return False
            End If
            If Not (Me.OpenApiVersionInf.Equals(.OpenApiVersionInf)) Then
                Return False
            End If
        End With

        Return True

    End Function

#End Region

End Class
