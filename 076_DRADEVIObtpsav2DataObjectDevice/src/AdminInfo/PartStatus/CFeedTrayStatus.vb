' Holds the status of one feed tray as six values: type, name, paper status, paper size, paper
' type and remaining amount. Five of them are plain strings. The paper size is a nested
' CTrayStatusPaperSize, and Copy and Equals both hand it to that class's own Copy and Equals. The
' XmlType attribute places the type in a fixed XML namespace for System.Xml.Serialization, which
' works through the public read/write properties. Every field starts as an empty string or a new
' nested object, so a freshly built instance can be copied and compared at once.
Namespace AdminInfo.PartStatus

    ''' <summary>
    ''' 給紙トレイステータス詳細情報を管理するクラス
    ''' 機種依存データ：部品依存
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.AdminInfo.PartStatus")> _
    Public Class CFeedTrayStatus

#Region "Field"
        ''' <summary></summary>
        ''' <remarks></remarks>
        Private myType As String = ""

        ''' <summary></summary>
        ''' <remarks></remarks>
        Private myName As String = ""

        ''' <summary></summary>
        ''' <remarks></remarks>
        Private myPaperStatus As String = ""

        ''' <summary></summary>
        ''' <remarks></remarks>
        Private myPaperSize As New CTrayStatusPaperSize

        ''' <summary></summary>
        ''' <remarks></remarks>
        Private myPaperType As String = ""

        ''' <summary></summary>
        ''' <remarks></remarks>
        Private myRemain As String = ""
#End Region

#Region "Property"
        ''' <summary>
        ''' トレイ種類
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Type() As String
            Get
                ' The string properties store whatever they are given, with no checking. A Nothing
                ' set here is accepted but makes Equals throw when this instance is the one whose
                ' Equals is called.
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        ''' <summary>
        ''' トレイ名
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property

        ''' <summary>
        ''' 給紙状態
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PaperStatus() As String
            Get
                Return myPaperStatus
            End Get
            Set(ByVal value As String)
                myPaperStatus = value
            End Set
        End Property

        ''' <summary>
        ''' 用紙サイズ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PaperSize() As CTrayStatusPaperSize
            Get
                ' Returns the stored nested object itself, so editing the returned paper size
                ' changes this tray's value too; take Copy when an independent value is needed.
                Return myPaperSize
            End Get
            Set(ByVal value As CTrayStatusPaperSize)
                ' Keeps the passed instance rather than a duplicate, so later changes made to that
                ' object through other references show up here.
                myPaperSize = value
            End Set
        End Property

        ''' <summary>
        ''' 用紙タイプ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PaperType() As String
            Get
                Return myPaperType
            End Get
            Set(ByVal value As String)
                myPaperType = value
            End Set
        End Property

        ''' <summary>
        ''' 残量
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Remain() As String
            Get
                Return myRemain
            End Get
            Set(ByVal value As String)
                myRemain = value
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CFeedTrayStatus
            ' The strings are immutable and can be shared. Only PaperSize needs a fresh object,
            ' which its Copy supplies, so the duplicate and the original never share one
            ' paper-size instance.
            Dim mySelf As New CFeedTrayStatus
            With mySelf
                .Type = Me.Type
                .Name = Me.Name
                .PaperStatus = Me.PaperStatus
                .PaperSize = Me.PaperSize.Copy
                .PaperType = Me.PaperType
                .Remain = Me.Remain
            End With
            Return mySelf
        End Function

        ''' <summary>
        ''' 比較メソッド
        ''' </summary>
        ''' <param name="objInfo">設定情報インスタンス</param>
        ''' <returns>True:一致 False:不一致</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CFeedTrayStatus) As Boolean
            ' Compares the fields in declaration order with ordinal, case-sensitive String.Equals
            ' and stops at the first mismatch. For example, Type "A" against "a" returns False
            ' without checking the rest. The argument is not checked for Nothing, so passing
            ' Nothing throws instead of returning False.
            With objInfo
                If Me.Type.Equals(.Type) = False Then
                    Return False
                End If
                If Me.Name.Equals(.Name) = False Then
                    Return False
                End If
                If Me.PaperStatus.Equals(.PaperStatus) = False Then
                    Return False
                End If
                ' Delegates to CTrayStatusPaperSize.Equals, which checks size code, dimension and
                ' feed direction in turn.
                If Me.PaperSize.Equals(.PaperSize) = False Then
                    Return False
                End If
                If Me.PaperType.Equals(.PaperType) = False Then
                    Return False
                End If
                If Me.Remain.Equals(.Remain) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

    End Class

End Namespace
