' Holds the platen's paper-present value and open value as two strings, with Copy producing an
' independent instance and Equals comparing both fields. The XmlType attribute fixes the XML
' namespace for System.Xml.Serialization, which uses the public read/write properties.
Namespace AdminInfo.PartStatus

    ''' <summary>
    ''' プラテン状態を管理するクラス
    ''' 機種依存データ：部品依存
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.AdminInfo.PartStatus")> _
    Public Class CPlaten

#Region "Field"
        ''' <summary></summary>
        ''' <remarks></remarks>
        Private myPaperExist As String = ""

        ''' <summary></summary>
        ''' <remarks></remarks>
        Private myOpen As String = ""
#End Region

#Region "Property"
        ''' <summary>
        ''' 原稿残存
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PaperExist() As String
            Get
                ' Stored as plain text without checking. A Nothing here makes this instance's
                ' Equals throw.
                Return myPaperExist
            End Get
            Set(ByVal value As String)
                myPaperExist = value
            End Set
        End Property

        ''' <summary>
        ''' オープン
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Open() As String
            Get
                Return myOpen
            End Get
            Set(ByVal value As String)
                myOpen = value
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPlaten
            ' Copying the two immutable strings is enough for the duplicate to be independent.
            Dim mySelf As New CPlaten
            With mySelf
                .PaperExist = Me.PaperExist
                .Open = Me.Open
            End With
            Return mySelf
        End Function

        ''' <summary>
        ''' 比較メソッド
        ''' </summary>
        ''' <param name="objInfo">設定情報インスタンス</param>
        ''' <returns>True:一致 False:不一致</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CPlaten) As Boolean
            ' PaperExist is checked before Open. Ordinal, case-sensitive comparison means "true"
            ' and "True" differ, and the first difference returns False. A Nothing argument is not
            ' guarded and throws.
            With objInfo
                If Me.PaperExist.Equals(.PaperExist) = False Then
                    Return False
                End If
                If Me.Open.Equals(.Open) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

    End Class

End Namespace
