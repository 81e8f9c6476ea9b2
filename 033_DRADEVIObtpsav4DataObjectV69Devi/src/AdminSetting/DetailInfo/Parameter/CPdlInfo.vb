' Holds three string values describing a PDL entry and gives them value semantics. The constructor
' sets all three to empty strings, Copy builds a field-for-field duplicate, and Equals compares
' the three in order. CPdlInfoCollection copies and compares lists of these instances element by
' element.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo.Parameter
    <XmlType(Namespace:="DataObjectV69.Device.AdminSetting.DetailInfo.Parameter")> Public Class CPdlInfo

        Private myPdlType As String
        Private myVersion As String
        Private myControllerInfo As String

        ''' <summary>[R/W]PDL Type</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PdlType() As String
            Get
                Return Me.myPdlType
            End Get
            Set(ByVal value As String)
                Me.myPdlType = value
            End Set
        End Property

        ''' <summary>[R/W]Version</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Version() As String
            Get
                Return Me.myVersion
            End Get
            Set(ByVal value As String)
                Me.myVersion = value
            End Set
        End Property

        ''' <summary>[R/W]ControllerInfo</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ControllerInfo() As String
            Get
                Return Me.myControllerInfo
            End Get
            Set(ByVal value As String)
                Me.myControllerInfo = value
            End Set
        End Property

        ''' <summary>
        ''' The fields have no initializers, so this constructor is what keeps them from starting as
        ''' Nothing. Equals calls String.Equals on this instance's values and would throw on a
        ''' Nothing.
        ''' </summary>
        Public Sub New()

            myPdlType = ""
            myVersion = ""
            myControllerInfo = ""

        End Sub

        ''' <summary>今のインスタンスのコピーを生成する</summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPdlInfo

            ' Sharing the string references is enough for an independent copy, since .NET strings
            ' are immutable.
            Dim objNewInstance As New CPdlInfo
            With objNewInstance
                .PdlType = Me.PdlType
                .Version = Me.Version
                .ControllerInfo = Me.ControllerInfo
            End With
            Return objNewInstance

        End Function

        ''' <summary>オブジェクトが引数のものと等しいかどうか返す</summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>True:等しい</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CPdlInfo) As Boolean

            ' Checks PdlType, Version and ControllerInfo in that order with an ordinal,
            ' case-sensitive comparison, stopping at the first mismatch. objInfo must not be
            ' Nothing. Because this overloads rather than overrides Object.Equals, lookups that go
            ' through Object.Equals still match a CPdlInfo only by reference.
            With objInfo
                If Not Me.PdlType.Equals(.PdlType) Then Return False
                If Not Me.Version.Equals(.Version) Then Return False
                If Not Me.ControllerInfo.Equals(.ControllerInfo) Then Return False
            End With
            Return True

        End Function

    End Class
End Namespace
