' Groups four CReset objects, for copy, scan, fax and box, into one XML-serializable setting. Each
' field starts as a new CReset. Copy fills a new instance with each member's own Copy result, and
' Equals compares the four members in the same order and stops at the first difference.
Namespace AdminSetting.Permanent.Parameter
    <Xml.Serialization.XmlTypeAttribute([Namespace]:="DataObject.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CAutoReset
#Region "メンバー"
        Private myCopy As New CReset
        Private myScan As New CReset
        Private myFax As New CReset
        Private myBox As New CReset
#End Region

#Region "プロパティ"
        ''' <summary>
        ''' A property named Copy would clash with this class's Copy function, so the copy entry is
        ''' exposed as CopyInfo, and XmlSerializer writes it under that property name.
        ''' </summary>
        Public Property CopyInfo() As CReset
            Set(ByVal value As CReset)
                myCopy = value
            End Set
            Get
                Return myCopy
            End Get
        End Property

        Public Property Scan() As CReset
            Set(ByVal value As CReset)
                myScan = value
            End Set
            Get
                Return myScan
            End Get
        End Property

        Public Property Fax() As CReset
            Set(ByVal value As CReset)
                myFax = value
            End Set
            Get
                Return myFax
            End Get
        End Property

        Public Property Box() As CReset
            Set(ByVal value As CReset)
                myBox = value
            End Set
            Get
                Return myBox
            End Get
        End Property

#End Region

#Region "コンストラクタ"
        Public Sub New()
        End Sub
#End Region

#Region "コピー関数"
        Public Function Copy() As CAutoReset
            Dim ret As New CAutoReset
            With ret
                ' All four members must be non-Nothing, since Copy is called on each of them.
                .CopyInfo = CopyInfo.Copy
                .Scan = Scan.Copy
                .Fax = Fax.Copy
                .Box = Box.Copy
            End With
            Return ret
        End Function
#End Region

#Region "一致検査関数"
        ''' <summary>
        ''' 一致検査
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAutoReset) As Boolean
            ' objInfo must not be Nothing; each CReset decides its own equality through its
            ' Equals.
            With objInfo
                If Not CopyInfo.Equals(.CopyInfo) Then
                    Return False
                End If
                If Not Scan.Equals(.Scan) Then
                    Return False
                End If
                If Not Fax.Equals(.Fax) Then
                    Return False
                End If
                If Not Box.Equals(.Box) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
