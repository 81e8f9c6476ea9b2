' Holds three strings (type, version, controller info) for XML serialization, with a
' field-by-field clone and an ordinal comparison. CPdlInfoCollection calls Copy and Equals on each
' of its elements.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common

Namespace AdminSetting.DetailInfo.Parameter

    ''' <summary>PDL情報(Common)</summary>
    <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CPdlInfo

        ''' <summary>
        ''' All three fields start as "", so Equals can call String.Equals on a fresh instance
        ''' without a prior assignment.
        ''' </summary>
        Private myPdlType As String = ""
        Private myVersion As String = ""
        Private myControllerInfo As String = ""

        ''' <summary>PDLRevision</summary>
        Public Property PdlType() As String
            Get
                Return Me.myPdlType
            End Get
            Set(ByVal value As String)
                Me.myPdlType = value
            End Set
        End Property

        ''' <summary>Version</summary>
        Public Property Version() As String
            Get
                Return Me.myVersion
            End Get
            Set(ByVal value As String)
                Me.myVersion = value
            End Set
        End Property

        ''' <summary>ControllerInfo</summary>
        Public Property ControllerInfo() As String
            Get
                Return Me.myControllerInfo
            End Get
            Set(ByVal value As String)
                Me.myControllerInfo = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' 複製の作成
        ''' </summary>
        ''' <returns>CPdlInfo : 複製されたオブジェクト</returns>
        Public Function Copy() As CPdlInfo
            Dim thisObj As CPdlInfo = New CPdlInfo
            With thisObj
                ' Copying the string references is enough because strings are immutable.
                .PdlType = Me.PdlType
                .Version = Me.Version
                .ControllerInfo = Me.ControllerInfo
            End With
            Return thisObj
        End Function

        ''' <summary>
        ''' 等値比較
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>Boolean : True(等しい) / False(等しくない)</returns>
        Public Function Equals(ByVal objInfo As CPdlInfo) As Boolean
            ' Checks type, then version, then controller info, and returns False at the first
            ' mismatch; "abc" and "ABC" differ. This does not override Object.Equals, so code that
            ' calls Equals through Object, such as the collection's IndexOf, still compares
            ' references.
            With objInfo
                If Not Me.PdlType.Equals(.PdlType) Then Return False
                If Not Me.Version.Equals(.Version) Then Return False
                If Not Me.ControllerInfo.Equals(.ControllerInfo) Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
