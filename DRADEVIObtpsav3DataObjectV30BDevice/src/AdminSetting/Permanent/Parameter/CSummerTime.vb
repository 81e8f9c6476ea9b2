' Holds two string settings, an Enable flag and a Value, as an XML-serializable data object. Copy
' builds a new instance field by field, and the Equals overload compares both fields.
' XmlSerializer takes the two public read/write properties, so their names become the element
' names.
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
Public Class CSummerTime

#Region "変数 Property"
    ''' <summary>
    ''' Starts as the text "False" rather than empty, so a new instance already carries a readable
    ''' flag value.
    ''' </summary>
    Private myEnable As String = "False"
    Private myValue As String = ""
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

    ''' <summary>Value Property</summary>
    ''' <value>Valueにセットする値</value>
    ''' <returns>Valueプロパティの値</returns>
    Public Property Value() As [String]
        Get
            Return myValue
        End Get
        Set(ByVal value As [String])
            myValue = value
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
    Public Function Copy() As CSummerTime
        ' Strings are immutable, so copying the references is enough to keep the clone unaffected
        ' by later setter calls on the original.
        Dim copyInfo As New CSummerTime
        With copyInfo
            .Enable = Enable
            .Value = Value
        End With
        Return copyInfo
    End Function

    ''' <summary>
    ''' Equals
    ''' </summary>
    ''' <returns>true:一致 false:不一致</returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CSummerTime) As Boolean
        ' String.Equals is ordinal and case-sensitive, so "False" and "false" count as different.
        ' objInfo must not be Nothing, and neither may this instance's fields, because the
        ' comparison is called on them.
        With objInfo
            If Not (Enable.Equals(.Enable)) Then
                Return False
            End If
            If Not (Value.Equals(.Value)) Then
                Return False
            End If
            Return True
        End With
    End Function

#End Region

End Class
End Namespace
