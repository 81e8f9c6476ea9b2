' Records one PDL entry as three strings: PdlType, Version and ControllerInfo. It is written to
' XML in the DataObjectV42 parameter namespace under the type name CPdlInfo. The constructor sets
' all three to empty strings and Copy moves them to a new instance. Equals compares them one by
' one in that order and stops at the first difference. CPdlInfoCollection builds its own copy and
' comparison from these two methods.
Option Explicit On
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo.Parameter
    ''' <summary>
    ''' ------【CPdlInfo】-------------------------------------------------------
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV42.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CPdlInfo

        Private myPdlType As String
        ''' <summary>
        ''' PDL タイプ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PdlType() As String
            Get
                Return Me.myPdlType
            End Get
            Set(ByVal Value As String)
                Me.myPdlType = Value
            End Set
        End Property

        Private myVersion As String
        ''' <summary>
        ''' バージョン
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Version() As String
            Get
                Return myVersion
            End Get
            Set(ByVal Value As String)
                myVersion = Value
            End Set
        End Property

        Private myControllerInfo As String
        ''' <summary>
        ''' コントローラー情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ControllerInfo() As String
            Get
                Return myControllerInfo
            End Get
            Set(ByVal Value As String)
                myControllerInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' Empty strings rather than Nothing let Equals call String.Equals on each field of a new
        ''' instance. A property set to Nothing by a caller makes Equals throw.
        ''' </summary>
        Public Sub New()
            myPdlType = ""
            myVersion = ""
            myControllerInfo = ""
        End Sub

#Region "Copy"
        ''' <summary>
        ''' Item.PDL情報クラスをコピーする
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPdlInfo
            ' Strings cannot change once created, so sharing the same references gives a copy that
            ' no later change to the source can reach.
            Dim [myClass] As New CPdlInfo

            With [myClass]
                .PdlType = Me.PdlType
                .Version = Me.Version
                .ControllerInfo = Me.ControllerInfo
            End With

            Return [myClass]
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' Item.オブジェクト同値を行う
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>True：同値、False：非同値</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CPdlInfo) As Boolean
            With objInfo
                ' Each check is ordinal, so the versions "1.0" and "1.00" count as different.
                ' Passing Nothing throws at this line.
                If Not Me.PdlType.Equals(.PdlType) Then Return False
                If Not Me.Version.Equals(.Version) Then Return False
                If Not Me.ControllerInfo.Equals(.ControllerInfo) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
