' Holds three string flags for the platen part (PaperExist, Open and TemporaryRescue), each
' starting as an empty string. Copy builds a new instance with the same strings, and Equals
' compares the three in that order, returning at the first mismatch.
Imports System.Collections

Namespace AdminInfo.PartStatus
    ''' <summary>上板情報クラス</summary>
    <System.Xml.Serialization.XmlType([Namespace]:="DataObjectV515s.Device.AdminInfo.PartStatus")> _
    Public Class CPlaten

#Region " メンバー変数 "

        ''' <summary>
        ''' Initialising to empty strings keeps Copy and Equals from meeting Nothing unless a caller
        ''' assigns it.
        ''' </summary>
        Private myPaperExist As String = ""
        Private myOpen As String = ""
        Private myTemporaryRescue As String = ""

#End Region

#Region " プロパティ "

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
        Public Function Copy() As CPlaten
            ' The properties are assigned one by one through their setters. Strings are immutable,
            ' so the copy is unaffected by later changes to this object.
            Dim objRet As New CPlaten

            objRet.PaperExist = Me.PaperExist
            objRet.Open = Me.Open
            objRet.TemporaryRescue = Me.TemporaryRescue

            Return objRet
        End Function


        ''' <summary>
        ''' Uses ordinal, case-sensitive String.Equals. objInfo must not be Nothing, or the first
        ''' field access throws NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPlaten) As Boolean

            With objInfo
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
