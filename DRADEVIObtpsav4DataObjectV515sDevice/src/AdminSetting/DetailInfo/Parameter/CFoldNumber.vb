' Keeps two sheet counts for folding, center fold and letter fold, as strings for XML
' serialization. Unlike the neighbouring parameter classes, a new object starts both counts at "1"
' rather than empty text. Copy builds a fresh instance, which already holds those defaults, and
' overwrites both with this object's values. Equals compares the two strings exactly.
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo.Parameter

    ''' <summary>
    ''' 2つ折り枚数
    ''' </summary>
    ''' <remarks></remarks>

    <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CFoldNumber


#Region "抱括V"
        Private myCenterFold As String
        Private myLetterFold As String
#End Region

#Region "プロパティ"
        ''' <summary>
        ''' センター折り枚数
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CenterFold() As String
            Get
                Return Me.myCenterFold
            End Get
            Set(ByVal value As String)
                Me.myCenterFold = value
            End Set
        End Property
        ''' <summary>
        ''' レター折り枚数
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LetterFold() As String
            Get
                Return Me.myLetterFold
            End Get
            Set(ByVal value As String)
                Me.myLetterFold = value
            End Set
        End Property
#End Region


        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' The counts are stored as text, and nothing here checks that they are numeric or in
            ' range. A fresh object therefore Equals one whose values were read as "1".
            Me.myCenterFold = "1" 'デフォルト値1
            Me.myLetterFold = "1" 'デフォルト値1
        End Sub

        ''' <summary>
        ''' ディープコピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CFoldNumber
            ' The new instance already holds "1" for both counts. Those defaults only survive if
            ' the source also holds "1", because both are overwritten next.
            Dim tmp As New CFoldNumber
            With tmp
                .CenterFold = Me.CenterFold
                .LetterFold = Me.LetterFold
            End With
            Return tmp
        End Function
        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CFoldNumber) As Boolean
            With objInfo
                ' This is a text comparison, not a numeric one, so "1" and "01" differ and return
                ' False. A Nothing argument or value raises NullReferenceException.
                If Not Me.CenterFold.Equals(.CenterFold) Then Return False
                If Not Me.LetterFold.Equals(.LetterFold) Then Return False

            End With
            Return True
        End Function

    End Class
End Namespace
