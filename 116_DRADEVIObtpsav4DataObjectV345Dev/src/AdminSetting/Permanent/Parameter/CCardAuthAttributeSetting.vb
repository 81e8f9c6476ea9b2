' Groups three child settings, CSsfc, CLegicPid and CMifarePid, each created together with the
' instance. Copy fills a new instance from each child's own Copy. Equals asks each child's Equals
' in the order Ssfc, LegicPid, MifarePid and returns False at the first one that reports a
' difference.
Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' カード認証属性設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCardAuthAttributeSetting
        ''' <summary>
        ''' SSFC設定
        ''' </summary>
        ''' <remarks></remarks>
        Private mySsfc As CSsfc = New CSsfc
        ''' <summary>
        ''' LEGIC PIDのセキュリティキー設定
        ''' </summary>
        ''' <remarks></remarks>
        Private myLegicPid As CLegicPid = New CLegicPid
        ''' <summary>
        ''' Mifare PIDのセキュリティキー設定
        ''' </summary>
        ''' <remarks></remarks>
        Private myMifarePid As CMifarePid = New CMifarePid

        ''' <summary>
        ''' SSFC設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Ssfc() As CSsfc
            Get
                Return mySsfc
            End Get
            Set(ByVal Value As CSsfc)
                mySsfc = Value
            End Set
        End Property
        ''' <summary>
        ''' LEGIC PIDのセキュリティキー設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Property LegicPid() As CLegicPid
            Get
                Return myLegicPid
            End Get
            Set(ByVal Value As CLegicPid)
                myLegicPid = Value
            End Set
        End Property
        ''' <summary>
        ''' Mifare PIDのセキュリティキー設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Property MifarePid() As CMifarePid
            Get
                Return myMifarePid
            End Get
            Set(ByVal Value As CMifarePid)
                myMifarePid = Value
            End Set
        End Property

        Public Function Copy() As CCardAuthAttributeSetting
            Dim objCopy As CCardAuthAttributeSetting

            objCopy = New CCardAuthAttributeSetting

            With objCopy
                ' Each child is replaced by the result of its Copy rather than assigned the
                ' original reference.
                .Ssfc = Me.Ssfc.Copy
                .LegicPid = Me.LegicPid.Copy
                .MifarePid = Me.MifarePid.Copy
            End With

            Copy = objCopy
        End Function

        Public Function Equals(ByVal objInfo As CCardAuthAttributeSetting) As Boolean
            With objInfo
                ' A child set to Nothing through its property makes this call throw
                ' NullReferenceException; a Nothing objInfo fails the same way when .Ssfc is read.
                If Not Me.Ssfc.Equals(.Ssfc) Then Return False
                If Not Me.LegicPid.Equals(.LegicPid) Then Return False
                If Not Me.MifarePid.Equals(.MifarePid) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
