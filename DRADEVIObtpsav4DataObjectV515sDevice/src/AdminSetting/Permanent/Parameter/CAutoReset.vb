' Groups four CReset blocks for the copy, scan, fax and box auto-reset settings, each created with
' New at construction. Copy assigns a new instance the result of each block's own Copy, and Equals
' compares block by block with CReset's Equals and stops at the first difference. Both methods use
' the order copy, scan, fax, box and require every block to be non-Nothing.
Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' オートリセット
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAutoReset

        ''' <summary>
        ''' Exposed as CopyInfo, since a property named Copy would clash with the Copy method.
        ''' </summary>
        Private myCopy As New CReset
        Private myScan As New CReset
        Private myFax As New CReset
        Private myBox As New CReset


        ''' <summary>コピー</summary>
        ''' <remarks>C8000シリーズではタンデムの1Bin、2BinをそれぞれMaster、Slaveに格納するため非対応</remarks>
        Public Property CopyInfo() As CReset
            Get
                Return myCopy
            End Get
            Set(ByVal value As CReset)
                ' The reference is stored as given; Nothing must not be assigned because Copy and
                ' Equals call members on it.
                myCopy = value
            End Set
        End Property

        ''' <summary>スキャン/ファクス(TC)</summary>
        ''' <remarks>C8000シリーズでは0=スキャン、1=ファクス</remarks>
        Public Property Scan() As CReset
            Get
                Return myScan
            End Get
            Set(ByVal value As CReset)
                myScan = value
            End Set
        End Property

        ''' <summary>ファクス/イメージ送信</summary>
        ''' <remarks>0=ファクス、1=スキャン</remarks>
        Public Property Fax() As CReset
            Get
                Return myFax
            End Get
            Set(ByVal value As CReset)
                myFax = value
            End Set
        End Property

        ''' <summary>BOX</summary>
        Public Property Box() As CReset
            Get
                Return myBox
            End Get
            Set(ByVal value As CReset)
                myBox = value
            End Set
        End Property


        ''' <summary>
        ''' インスタンスをコピーする
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Copy() As CAutoReset
            ' Each block is set from its own Copy rather than this instance's reference.
            Dim objInstance As New CAutoReset
            With objInstance
                .CopyInfo = Me.CopyInfo.Copy
                .Scan = Me.Scan.Copy
                .Fax = Me.Fax.Copy
                .Box = Me.Box.Copy
            End With
            Return objInstance
        End Function

        ''' <summary>
        ''' 内容が等しいかをチェックする
        ''' </summary>
        ''' <param name="objInfo">対象</param>
        ''' <returns>
        '''   true  = 等しい
        '''   false = 等しくない
        ''' </returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CAutoReset) As Boolean
            ' objInfo must not be Nothing; the first CReset that compares unequal ends the check.
            With objInfo
                If Me.CopyInfo.Equals(.CopyInfo) = False Then
                    Return False
                ElseIf Me.Scan.Equals(.Scan) = False Then
                    Return False
                ElseIf Me.Fax.Equals(.Fax) = False Then
                    Return False
                ElseIf Me.Box.Equals(.Box) = False Then
                    Return False
                End If
            End With
            ' Reached only when all four blocks matched.
            Return True
        End Function

    End Class
End Namespace
