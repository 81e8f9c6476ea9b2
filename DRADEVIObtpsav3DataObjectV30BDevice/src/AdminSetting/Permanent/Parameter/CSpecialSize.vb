' Describes one special size setting as three strings (AutoInfo, SizeCode and FeedDirection) plus
' a CCommonDimension object. It is serialized to XML under the Parameter namespace. Field
' initializers give every string an empty value and create a Dimension instance, so a new object
' can be copied or compared at once. Copy assigns the strings and passes Dimension through its own
' Copy method. Equals checks the four members in order and hands the Dimension comparison to
' CCommonDimension.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
'--------------------------------------------------------------------------------------------------------------------
' Class Outline:10.49.	システム設定 (Parameter)
'--------------------------------------------------------------------------------------------------------------------
''' <summary>
''' 10.49.	システム設定
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
Public Class CSpecialSize

#Region "変数 Property"
    ''' <summary>
    ''' The public property is named AutoInfo, so the XML element follows that property name, not
    ''' this field's name.
    ''' </summary>
    Private myAuto As String = ""
    Private mySizeCode As String = ""
    ''' <summary>
    ''' Created here so that Copy and Equals, which both call methods on Dimension, have an object
    ''' to work with. They need the setter never to be given Nothing.
    ''' </summary>
    Private myDimension As New Device.Common.CCommonDimension
    Private myFeedDirection As String = ""
#End Region

#Region "Property"

    ''' <summary>AutoInfo Property</summary>
    ''' <value>AutoInfoにセットする値</value>
    ''' <returns>AutoInfoプロパティの値</returns>
    Public Property AutoInfo() As [String]
        Get
            Return myAuto
        End Get
        Set(ByVal value As [String])
            myAuto = value
        End Set
    End Property

    ''' <summary>SizeCode Property</summary>
    ''' <value>SizeCodeにセットする値</value>
    ''' <returns>SizeCodeプロパティの値</returns>
    Public Property SizeCode() As [String]
        Get
            Return mySizeCode
        End Get
        Set(ByVal value As [String])
            mySizeCode = value
        End Set
    End Property


    ''' <summary>Dimension Property</summary>
    ''' <value>Dimensionにセットする値</value>
    ''' <returns>Dimensionプロパティの値</returns>
    Public Property Dimension() As Device.Common.CCommonDimension
        Get
            Return myDimension
        End Get
        Set(ByVal value As Device.Common.CCommonDimension)
            ' The setter stores the reference it is given, so the caller and this object then
            ' share one dimension instance.
            myDimension = value
        End Set
    End Property

    ''' <summary>FeedDirection Property</summary>
    ''' <value>FeedDirectionにセットする値</value>
    ''' <returns>FeedDirectionプロパティの値</returns>
    Public Property FeedDirection() As [String]
        Get
            Return myFeedDirection
        End Get
        Set(ByVal value As [String])
            myFeedDirection = value
        End Set
    End Property
#End Region

#Region "Method"

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Copy
    ''' </summary>
    ''' <returns>複製情報</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CSpecialSize
        Dim copyInfo As New CSpecialSize
        With copyInfo
            .AutoInfo = AutoInfo
            .SizeCode = SizeCode
            ' Dimension goes through CCommonDimension.Copy, while the immutable strings are
            ' assigned directly.
            .Dimension = Dimension.Copy
            .FeedDirection = FeedDirection
        End With
        Return copyInfo
    End Function

    ''' <summary>
    ''' Equals
    ''' </summary>
    ''' <returns>true:一致 false:不一致</returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CSpecialSize) As Boolean
        ' objInfo must not be Nothing. String comparisons are ordinal, and the first differing
        ' member ends the check, so Dimension.Equals runs only when AutoInfo and SizeCode already
        ' match.
        With objInfo
            If Not (AutoInfo.Equals(.AutoInfo)) Then
                Return False
            End If
            If Not (SizeCode.Equals(.SizeCode)) Then
                Return False
            End If
            If Not (Dimension.Equals(.Dimension)) Then
                Return False
            End If
            If Not (FeedDirection.Equals(.FeedDirection)) Then
                Return False
            End If

            Return True
        End With
    End Function
#End Region

End Class
End Namespace
