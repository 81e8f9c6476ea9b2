' Holds scanner image-area settings: three free-text string fields that start empty and one nested
' Parameter.CAutoErase object. Copy and Equals follow the same member-by-member pattern as the
' other setting classes here, so a snapshot can be taken and compared later.
Option Strict On
Option Explicit On

Namespace AdminSetting.Permanent
    ''' <summary>スキャナー画像領域（CP-R用）</summary>
    Public Class CScannerImageArea

#Region "メンバ変数"

        ''' <summary>外側自動消し</summary>
        Private myAutoOuterErase As String = ""
        ''' <summary>自動消し</summary>
        Private myAutoErase As New Parameter.CAutoErase
        ''' <summary>枚数調整</summary>
        Private myRepeatAdjust As String = ""
        ''' <summary>ADF外側消し</summary>
        Private myAdfOuterErase As String = ""

#End Region

#Region "プロパティ"

        ''' <summary>外側自動消し</summary>
        Public Property AutoOuterErase() As String
            Set(ByVal value As String)
                ' Any text is stored as given, and no list of allowed values is checked here.
                myAutoOuterErase = value
            End Set
            Get
                Return myAutoOuterErase
            End Get
        End Property

        ''' <summary>自動消し</summary>
        Public Property AutoErase() As Parameter.CAutoErase
            Set(ByVal value As Parameter.CAutoErase)
                ' The setter stores the reference without copying and accepts Nothing, but Copy
                ' and Equals need a non-Nothing value.
                myAutoErase = value
            End Set
            Get
                Return myAutoErase
            End Get
        End Property

        ''' <summary>枚数調整</summary>
        Public Property RepeatAdjust() As String
            Set(ByVal value As String)
                myRepeatAdjust = value
            End Set
            Get
                Return myRepeatAdjust
            End Get
        End Property

        ''' <summary>ADF外側消し</summary>
        Public Property AdfOuterErase() As String
            Set(ByVal value As String)
                myAdfOuterErase = value
            End Set
            Get
                Return myAdfOuterErase
            End Get
        End Property

#End Region

#Region "コンストラクタ"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

#End Region

#Region "Copy メソッド"
        ''' <summary>
        ''' AutoErase must be non-Nothing because its Copy is called. The three strings are assigned
        ''' directly since strings are immutable.
        ''' </summary>
        Public Function Copy() As CScannerImageArea
            Dim objBackup As New CScannerImageArea
            objBackup.AutoOuterErase = Me.AutoOuterErase
            objBackup.AutoErase = Me.AutoErase.Copy
            objBackup.RepeatAdjust = Me.RepeatAdjust
            objBackup.AdfOuterErase = Me.AdfOuterErase
            Return objBackup
        End Function

        ''' <summary>
        ''' objInfo and every local member must be non-Nothing, since each check calls Equals on the
        ''' local value. The string fields start as empty strings, so two fresh instances compare
        ''' equal on them. The first mismatch returns False.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CScannerImageArea) As Boolean
            With objInfo
                If Not AutoOuterErase.Equals(.AutoOuterErase) Then Return False
                If Not AutoErase.Equals(.AutoErase) Then Return False
                If Not RepeatAdjust.Equals(.RepeatAdjust) Then Return False
                If Not AdfOuterErase.Equals(.AdfOuterErase) Then Return False
            End With
            ' This line is reached only when all four members matched.
            Return True
        End Function

#End Region

    End Class
End Namespace
