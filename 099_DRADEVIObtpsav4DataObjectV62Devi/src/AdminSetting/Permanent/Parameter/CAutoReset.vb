' Groups four reset settings for copy, scan, fax and box, each a CReset created with the instance.
' Copy fills a new instance from each child's own Copy. Equals compares copy, scan, fax and box in
' that order and stops at the first mismatch.
Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' 自動リセット設定
    ''' </summary>
    Public Class CAutoReset

        ''' <summary>
        ''' The field is named myCopy while the property is CopyInfo. Copy and Equals go through
        ''' CopyInfo.
        ''' </summary>
        Private myCopy As New CReset
        ''' <summary>
        ''' コピーアプリのユーザー設定値のリセットON/OFF
        ''' </summary>
        Public Property CopyInfo() As CReset
            Get
                Return Me.myCopy
            End Get
            Set(ByVal Value As CReset)
                Me.myCopy = Value
            End Set
        End Property

        Private myScan As New CReset
        ''' <summary>
        ''' スキャンアプリのユーザー設定値のリセットON/OFF
        ''' </summary>
        Public Property Scan() As CReset
            Get
                Return Me.myScan
            End Get
            Set(ByVal Value As CReset)
                Me.myScan = Value
            End Set
        End Property

        Private myFax As New CReset
        ''' <summary>
        ''' Faxアプリのユーザー設定値のリセットON/OFF
        ''' </summary>
        Public Property Fax() As CReset
            Get
                Return Me.myFax
            End Get
            Set(ByVal Value As CReset)
                Me.myFax = Value
            End Set
        End Property

        Private myBox As New CReset
        ''' <summary>
        ''' Boxアプリのユーザー設定値のリセットON/OFF
        ''' </summary>
        Public Property Box() As CReset
            Get
                Return Me.myBox
            End Get
            Set(ByVal Value As CReset)
                Me.myBox = Value
            End Set
        End Property

        Public Function Copy() As CAutoReset
            Dim objReturn As New CAutoReset

            With objReturn

                .CopyInfo = Me.CopyInfo.Copy()
                .Scan = Me.Scan.Copy()
                .Fax = Me.Fax.Copy()
                .Box = Me.Box.Copy()

            End With

            Return objReturn
        End Function

        ''' <summary>
        ''' A Nothing argument throws NullReferenceException. So does a child replaced by Nothing on
        ''' this side, because its Equals is called on it.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAutoReset) As Boolean

            With objInfo

                If Me.CopyInfo.Equals(.CopyInfo) = False Then Return False
                If Me.Scan.Equals(.Scan) = False Then Return False
                If Me.Fax.Equals(.Fax) = False Then Return False
                If Me.Box.Equals(.Box) = False Then Return False

            End With

            Return True
        End Function
    End Class
End Namespace
