' Stores three string settings, read through Binary, Page and MaxSize, as an XML-serializable
' record. Copy creates a new instance and assigns the three values. Equals compares them in that
' order and returns False at the first difference.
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
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV31.Device.AdminSetting.Permanent.Parameter")> _
Public Class CSplitFile

#Region "変数 Property"
    Private myBinary As String = ""
    Private myPage As String = ""
    ''' <summary>
    ''' MaxSize is held as text and never parsed here, so any string is accepted and kept exactly as
    ''' given.
    ''' </summary>
    Private myMaxSize As String = ""
#End Region

#Region "Property"

    ''' <summary>Binary Property</summary>
    ''' <value>Binaryにセットする値</value>
    ''' <returns>Binaryプロパティの値</returns>
    Public Property Binary() As [String]
        Get
            Return myBinary
        End Get
        Set(ByVal value As [String])
            myBinary = value
        End Set
    End Property

    ''' <summary>Page Property</summary>
    ''' <value>Pageにセットする値</value>
    ''' <returns>Pageプロパティの値</returns>
    Public Property Page() As [String]
        Get
            Return myPage
        End Get
        Set(ByVal value As [String])
            myPage = value
        End Set
    End Property


    ''' <summary>MaxSize Property</summary>
    ''' <value>MaxSizeにセットする値</value>
    ''' <returns>MaxSizeプロパティの値</returns>
    Public Property MaxSize() As [String]
        Get
            Return myMaxSize
        End Get
        Set(ByVal value As [String])
            myMaxSize = value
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
    Public Function Copy() As CSplitFile
        ' Assigning the strings is enough for an independent copy, because .NET strings are
        ' immutable.
        Dim copyInfo As New CSplitFile
        With copyInfo
            .Binary = Binary
            .Page = Page
            .MaxSize = MaxSize
        End With
        Return copyInfo
    End Function

    ''' <summary>
    ''' Equals
    ''' </summary>
    ''' <returns>true:一致 false:不一致</returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CSplitFile) As Boolean
        ' Comparison is textual and case-sensitive: a MaxSize of "10" and one of "010" count as
        ' different. objInfo must not be Nothing.
        With objInfo
            If Not (Binary.Equals(.Binary)) Then
                Return False
            End If
            If Not (Page.Equals(.Page)) Then
                Return False
            End If
            If Not (MaxSize.Equals(.MaxSize)) Then
                Return False
            End If
            Return True
        End With
    End Function

#End Region

End Class
End Namespace
