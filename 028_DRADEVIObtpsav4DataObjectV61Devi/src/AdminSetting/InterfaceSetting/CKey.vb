' Describes one WEP key entry as four strings (slot index, data type code, length and key text)
' that XmlSerializer can write and read. The constructor sets every field to an empty string. Copy
' duplicates all four fields, and Equals compares them in order and returns False at the first
' difference. CKeyList calls these two methods to copy and compare whole key lists, so a field
' added here must also be added to both methods to take part in list copies and comparisons.
Imports System
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting
<XmlType(Namespace:="DataObjectV61.Device.AdminSetting.InterfaceSetting")> Public Class CKey

    Private myIndex As String

    ''' <summary>
    ''' WEPの登録番号(1〜4)
    ''' </summary>
    Public Property Index() As String
        Get
            Return myIndex
        End Get
        Set(ByVal Value As String)
            myIndex = Value
        End Set
    End Property

    Private myType As String

    ''' <summary>
    ''' データタイプ C:ASCII H:16進数
    ''' </summary>
    Public Property Type() As String
        Get
            Return myType
        End Get
        Set(ByVal Value As String)
            myType = Value
        End Set
    End Property

    Private myLength As String

    ''' <summary>
    ''' 文字列長
    ''' </summary>
    Public Property Length() As String
        Get
            Return myLength
        End Get
        Set(ByVal Value As String)
            myLength = Value
        End Set
    End Property

    Private myString As String

    ''' <summary>
    ''' WEP文字列
    ''' </summary>
    Public Property StringInfo() As String
        Get
            Return myString
        End Get
        Set(ByVal Value As String)
            myString = Value
        End Set
    End Property

    ''' <summary>
    ''' Empty strings instead of Nothing keep Equals from throwing when it calls Equals on this
    ''' instance's properties.
    ''' </summary>
    Public Sub New()
        myIndex = ""
        myType = ""
        myLength = ""
        myString = ""
    End Sub

    Public Function Copy() As CKey
        Dim tmp As New CKey
        With tmp
            .Index = Me.Index
            .Type = Me.Type
            .Length = Me.Length
            .StringInfo = Me.StringInfo
        End With
        Return tmp
    End Function

    ''' <summary>
    ''' Comparison is ordinal and case-sensitive. Keys that differ only in letter case in
    ''' StringInfo, or that hold "1" versus "01" in Index, count as different. objInfo must not be
    ''' Nothing.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CKey) As Boolean
        With objInfo
            If Me.Index.Equals(.Index) = False Then
                Return False
            End If
            If Me.Type.Equals(.Type) = False Then
                Return False
            End If
            If Me.Length.Equals(.Length) = False Then
                Return False
            End If
            If Me.StringInfo.Equals(.StringInfo) = False Then
                Return False
            End If
        End With
        Return True
    End Function

End Class
End Namespace
