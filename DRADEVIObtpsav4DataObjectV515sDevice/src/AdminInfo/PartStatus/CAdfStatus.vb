' Records the reported state of a document feeder as four text fields, with no parsing of their
' values. Copy assigns the four strings into a new instance. Equals compares them in declaration
' order and returns False at the first mismatch.
Imports System.Collections

Namespace AdminInfo.PartStatus
    ''' <summary> ADF情報クラス </summary>
    <System.Xml.Serialization.XmlType([Namespace]:="DataObjectV515s.Device.AdminInfo.PartStatus")> _
    Public Class CAdfStatus

#Region " メンバー変数 "

        ''' <summary>
        ''' Fields start as the empty string so that a new instance can be copied and compared
        ''' without a Nothing check; none of the values is parsed or validated.
        ''' </summary>
        Private myType As String = ""
        Private myPaperExist As String = ""
        Private myOpen As String = ""
        Private myTemporaryRescue As String = ""

#End Region

#Region " プロパティ "

        ''' <summary>ADF種別</summary>
        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal Value As String)
                Me.myType = Value
            End Set
        End Property

        ''' <summary>原稿の有無</summary>
        Public Property PaperExist() As String
            Get
                Return Me.myPaperExist
            End Get
            Set(ByVal Value As String)
                Me.myPaperExist = Value
            End Set
        End Property

        ''' <summary>オープン</summary>
        Public Property Open() As String
            Get
                Return Me.myOpen
            End Get
            Set(ByVal Value As String)
                Me.myOpen = Value
            End Set
        End Property

        ''' <summary>一次救済</summary>
        Public Property TemporaryRescue() As String
            Get
                Return Me.myTemporaryRescue
            End Get
            Set(ByVal Value As String)
                Me.myTemporaryRescue = Value
            End Set
        End Property

#End Region

#Region " Publicメソッド "

        ''' <summary>コピー関数</summary>
        Public Function Copy() As CAdfStatus
            Dim objRet As New CAdfStatus

            ' Strings are immutable, so plain assignment gives a copy that later changes to this
            ' instance cannot affect.
            objRet.Type = Me.Type
            objRet.PaperExist = Me.PaperExist
            objRet.Open = Me.Open
            objRet.TemporaryRescue = Me.TemporaryRescue

            Return objRet
        End Function


        ''' <summary>
        ''' Declared without Overloads, this Equals hides the inherited Object.Equals by name for
        ''' code holding a CAdfStatus reference. The comparison is ordinal and case-sensitive, and
        ''' objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAdfStatus) As Boolean

            With objInfo
                If Not Me.Type.Equals(.Type) Then
                    Return False
                End If
                If Not Me.PaperExist.Equals(.PaperExist) Then
                    Return False
                End If
                If Not Me.Open.Equals(.Open) Then
                    Return False
                End If
                If Not Me.TemporaryRescue.Equals(.TemporaryRescue) Then
                    Return False
                End If
            End With

            Return True

        End Function

#End Region

    End Class
End Namespace
