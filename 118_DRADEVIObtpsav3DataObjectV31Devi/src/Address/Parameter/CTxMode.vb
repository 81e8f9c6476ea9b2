' Holds two free-text settings, Enable and Mode, with copy, comparison and reset; both start as,
' and reset to, an empty string.
Namespace Address.Parameter
    ''' <summary>
    '''   該当なし
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV31.Device.Address.Parameter")> _
    Public Class CTxMode

        ''' <summary>
        '''    該当なし
        ''' </summary>
        Private myEnable As String = ""

        ''' <summary>
        '''   該当なし
        '''   対応コンストラクタ： []
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                ' Any string is stored as given.
                myEnable = value
            End Set
        End Property

        ''' <summary>
        '''    該当なし
        ''' </summary>
        Private myMode As String = ""

        ''' <summary>
        '''   該当なし
        '''   対応コンストラクタ： []
        ''' </summary>
        Public Property Mode() As String
            Get
                Return myMode
            End Get
            Set(ByVal value As String)
                ' No constant list limits Mode.
                myMode = value
            End Set
        End Property

        ''' <summary>
        '''   オブジェクトのコピー
        ''' </summary>
        ''' <returns>コピーされた本オブジェクトの複製</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTxMode
            ' Both fields are immutable strings, so assignment alone gives an independent copy.
            Dim ObjCopy As New CTxMode

            With ObjCopy
                .Enable = Me.Enable
                .Mode = Me.Mode
            End With

            Return ObjCopy
        End Function

        ''' <summary>
        '''   同一性チェック
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>true 
        '''          ：和比較する両方同一　
        '''          false
        '''          ：和比較する両方同一をないです</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CTxMode) As Boolean
            ' Compares Enable and then Mode with ordinal String.Equals; the first difference
            ' returns False, and a difference in letter case alone counts.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.Mode.Equals(.Mode) Then
                    Return False
                End If

                Return True

            End With
        End Function

        ''' <summary>
        '''   該当なし
        ''' </summary>
        Public Sub SetDefault()
            ' The empty strings here match the field initializers, so a reset object equals a
            ' freshly built one.
            myEnable = ""
            myMode = ""
        End Sub
    End Class
End Namespace
