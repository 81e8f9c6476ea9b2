' Holds three text values for a controller entry (type, name and version) as an XML-serializable
' record, with a field-by-field copy and a content comparison. The constructor sets every field to
' empty text, so Copy and Equals can call string methods on a freshly built object. Both methods
' handle the three values in the same order. Serialization uses the public read/write properties
' under the namespace given on the type.
Option Strict On
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo.Parameter

    ''' <summary>
    ''' コントローラー情報
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.DetailInfo.Parameter")> _
     Public Class CControllerInfo

        Private myType As String
        Private myName As String
        Private myVersion As String

        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal value As String)
                Me.myType = value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return Me.myName
            End Get
            Set(ByVal value As String)
                Me.myName = value
            End Set
        End Property

        Public Property Version() As String
            Get
                Return Me.myVersion
            End Get
            Set(ByVal value As String)
                Me.myVersion = value
            End Set
        End Property

        Public Sub New()
            Me.myType = ""
            Me.myName = ""
            Me.myVersion = ""
        End Sub
        ''' <summary>
        ''' ディープコピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CControllerInfo

            ' Strings are immutable, so copying the references gives a copy that shares no
            ' changeable state with the source.
            Dim cloneData As New CControllerInfo

            With cloneData
                .Type = Me.Type
                .Name = Me.Name
                .Version = Me.Version
            End With
            Return cloneData

        End Function

    
        ''' <summary>
        ''' 内容比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CControllerInfo) As Boolean
            ' objInfo must not be Nothing, and none of the six values may be Nothing, or the
            ' Equals call raises NullReferenceException. Comparison is ordinal and case-sensitive,
            ' so a version of "1.0" against "1.00" returns False.
            With objInfo
                If Not Me.Type.Equals(objInfo.Type) Then Return False
                If Not Me.Name.Equals(objInfo.Name) Then Return False
                If Not Me.Version.Equals(objInfo.Version) Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
