' Records the reported state of one paper tray as six text values and one nested paper-size
' object. Copy assigns the strings into a new instance and calls CTrayStatusPaperSize.Copy for the
' size. Equals compares all seven members in declaration order, hands the size to
' CTrayStatusPaperSize.Equals, and returns False at the first mismatch. No value is parsed, so the
' remaining amount and the status are compared exactly as stored.
Imports System.Collections

Namespace AdminInfo.PartStatus
    ''' <summary>給紙トレイ情報クラス</summary>
    <System.Xml.Serialization.XmlType([Namespace]:="DataObjectV515s.Device.AdminInfo.PartStatus")> _
    Public Class CFeedTrayStatus

#Region " メンバー変数 "

        ''' <summary>
        ''' Text fields start as empty strings so that Copy and Equals can call String methods on a
        ''' fresh instance; a field set to Nothing makes Equals raise an exception.
        ''' </summary>
        Private myType As String = ""
        Private myName As String = ""
        Private myPaperStatus As String = ""
        ''' <summary>
        ''' The size object is created up front so Copy and Equals have an instance to call;
        ''' assigning Nothing through PaperSize makes both raise an exception.
        ''' </summary>
        Private myPaperSize As New CTrayStatusPaperSize
        Private myPaperType As String = ""
        Private myRemain As String = ""
        Private myTemporaryRescue As String = ""

#End Region

#Region " プロパティ "

        ''' <summary>給紙トレイ種類</summary>
        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal Value As String)
                Me.myType = Value
            End Set
        End Property

        ''' <summary>本体トレイ名称</summary>
        Public Property Name() As String
            Get
                Return Me.myName
            End Get
            Set(ByVal Value As String)
                Me.myName = Value
            End Set
        End Property

        ''' <summary>給紙状態</summary>
        Public Property PaperStatus() As String
            Get
                Return Me.myPaperStatus
            End Get
            Set(ByVal Value As String)
                Me.myPaperStatus = Value
            End Set
        End Property

        ''' <summary>用紙サイズ情報</summary>
        Public Property PaperSize() As CTrayStatusPaperSize
            Get
                Return Me.myPaperSize
            End Get
            Set(ByVal Value As CTrayStatusPaperSize)
                myPaperSize = Value
            End Set
        End Property

        ''' <summary>用紙種類名称</summary>
        Public Property PaperType() As String
            Get
                Return Me.myPaperType
            End Get
            Set(ByVal Value As String)
                Me.myPaperType = Value
            End Set
        End Property

        ''' <summary>用紙残量</summary>
        Public Property Remain() As String
            Get
                Return Me.myRemain
            End Get
            Set(ByVal Value As String)
                Me.myRemain = Value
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

        Public Function Copy() As CFeedTrayStatus
            Dim objRet As New CFeedTrayStatus

            objRet.Type = Me.Type
            objRet.Name = Me.Name
            objRet.PaperStatus = Me.PaperStatus
            ' The size is the only member that is not a string, so it is the only one handed to
            ' its own Copy; how deep that copy goes depends on that method.
            objRet.PaperSize = Me.PaperSize.Copy()
            objRet.PaperType = Me.PaperType
            objRet.Remain = Me.Remain
            objRet.TemporaryRescue = Me.TemporaryRescue

            Return objRet
        End Function

        ''' <summary>
        ''' Like CAdfStatus.Equals, this is declared without Overloads, so it hides the inherited
        ''' Object.Equals by name. objInfo must not be Nothing, and string comparisons are ordinal
        ''' and case-sensitive.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CFeedTrayStatus) As Boolean

            With objInfo
                If Not Me.Type.Equals(.Type) Then
                    Return False
                End If
                If Not Me.Name.Equals(.Name) Then
                    Return False
                End If
                If Not Me.PaperStatus.Equals(.PaperStatus) Then
                    Return False
                End If
                If Not Me.PaperSize.Equals(.PaperSize) Then
                    Return False
                End If
                If Not Me.PaperType.Equals(.PaperType) Then
                    Return False
                End If
                If Not Me.Remain.Equals(.Remain) Then
                    Return False
                End If
                If Not Me.TemporaryRescue.Equals(.TemporaryRescue) Then
                    Return False
                End If
            End With

            Return True

        End Function

    End Class
End Namespace
