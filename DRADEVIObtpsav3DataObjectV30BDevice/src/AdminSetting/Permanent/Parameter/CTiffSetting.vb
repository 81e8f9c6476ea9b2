' Holds two string settings, AutoPaperSelect and ImagePosition, as an XML-serializable data object
' with a field-by-field Copy and an Equals overload. Both fields start as empty text, and nothing
' here limits what values they take.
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
Public Class CTiffSetting

#Region "変数 Property"
    ''' <summary>
    ''' Empty rather than Nothing, so comparing two freshly built instances reaches both checks and
    ''' returns True.
    ''' </summary>
    Private myAutoPaperSelect As String = ""
    Private myImagePosition As String = ""

#End Region

#Region "Property"

    ''' <summary>AutoPaperSelect Property</summary>
    ''' <value>AutoPaperSelectにセットする値</value>
    ''' <returns>AutoPaperSelectプロパティの値</returns>
    Public Property AutoPaperSelect() As [String]
        Get
            Return myAutoPaperSelect
        End Get
        Set(ByVal value As [String])
            myAutoPaperSelect = value
        End Set
    End Property

    ''' <summary>ImagePosition Property</summary>
    ''' <value>ImagePositionにセットする値</value>
    ''' <returns>ImagePositionプロパティの値</returns>
    Public Property ImagePosition() As [String]
        Get
            Return myImagePosition
        End Get
        Set(ByVal value As [String])
            myImagePosition = value
        End Set
    End Property

#End Region

#Region "Method"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Copy
    ''' </summary>
    ''' <returns>複製情報</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CTiffSetting
        ' Builds the clone through the public setters, so it holds the same two strings as this
        ' instance and later changes to either object do not reach the other.
        Dim copyInfo As New CTiffSetting
        With copyInfo
            .AutoPaperSelect = AutoPaperSelect
            .ImagePosition = ImagePosition
        End With
        Return copyInfo
    End Function

    ''' <summary>
    ''' Equals
    ''' </summary>
    ''' <returns>true:一致 false:不一致</returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CTiffSetting) As Boolean
        ' Checks run in field order and return at the first difference. Case matters, so "Auto"
        ' and "auto" do not match. objInfo must not be Nothing, because its members are read
        ' through With.
        With objInfo
            If Not (AutoPaperSelect.Equals(.AutoPaperSelect)) Then
                Return False
            End If
            If Not (ImagePosition.Equals(.ImagePosition)) Then
                Return False
            End If
            Return True
        End With
    End Function

#End Region

End Class
End Namespace
