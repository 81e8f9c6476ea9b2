' Holds three string settings, Enable, DefaultInfo and Time, as an XML-serializable data object.
' Copy builds a new instance and assigns each field. The Equals overload compares the three fields
' in that order and stops at the first mismatch. The field behind DefaultInfo is myDefault, but
' serialization goes by the public property name.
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
Public Class CSystemAutoReset

#Region "変数 Property"
    ''' <summary>
    ''' Defaults to "False" while the other two fields default to empty text, so a fresh instance
    ''' gives Equals non-Nothing values to work on.
    ''' </summary>
    Private myEnable As String = "False"
    Private myDefault As String = ""
    Private myTime As String = ""
#End Region

#Region "Property"

    ''' <summary>Enable Property</summary>
    ''' <value>Enableにセットする値</value>
    ''' <returns>Enableプロパティの値</returns>
    Public Property Enable() As [String]
        Get
            Return myEnable
        End Get
        Set(ByVal value As [String])
            myEnable = value
        End Set
    End Property

    ''' <summary>DefaultInfo Property</summary>
    ''' <value>DefaultInfoにセットする値</value>
    ''' <returns>DefaultInfoプロパティの値</returns>
    Public Property DefaultInfo() As [String]
        Get
            Return myDefault
        End Get
        Set(ByVal value As [String])
            myDefault = value
        End Set
    End Property


    ''' <summary>Time Property</summary>
    ''' <value>Timeにセットする値</value>
    ''' <returns>Timeプロパティの値</returns>
    Public Property Time() As [String]
        Get
            Return myTime
        End Get
        Set(ByVal value As [String])
            myTime = value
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
    Public Function Copy() As CSystemAutoReset
        ' Each field is a string, so assigning it is a full copy. A field added to the class must
        ' also be added here and in Equals, or clones and comparisons leave it out.
        Dim copyInfo As New CSystemAutoReset
        With copyInfo
            .Enable = Enable
            .DefaultInfo = DefaultInfo
            .Time = Time
        End With
        Return copyInfo
    End Function

    ''' <summary>
    ''' Equals
    ''' </summary>
    ''' <returns>true:一致 false:不一致</returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CSystemAutoReset) As Boolean
        ' For example, with Enable "True" on both sides but Time "08:00" against "8:00", this
        ' returns False at the Time check, because the strings are compared as text without
        ' parsing.
        With objInfo
            If Not (Enable.Equals(.Enable)) Then
                Return False
            End If
            If Not (DefaultInfo.Equals(.DefaultInfo)) Then
                Return False
            End If
            If Not (Time.Equals(.Time)) Then
                Return False
            End If
            Return True
        End With
    End Function

#End Region

End Class
End Namespace
