' Wraps a single Enable string, empty by default, in an XML-serializable object with a
' field-for-field Copy and an Equals overload.
Namespace Address.Parameter
    ''' <summary>
    '''   該当なし
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CUserTrackName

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
                myEnable = value
            End Set
        End Property

        ''' <summary>
        '''   コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        '''   オブジェクトのコピー
        ''' </summary>
        ''' <returns>コピーされた本オブジェクトの複製</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CUserTrackName
            ' A copied string reference is enough for an independent copy, because strings are
            ' immutable.
            Dim ObjCopy As New CUserTrackName

            With ObjCopy
                .Enable = Me.Enable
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
        Public Overloads Function Equals(ByVal objInfo As CUserTrackName) As Boolean
            With objInfo
                ' Ordinal, case-sensitive comparison of the one field; objInfo and both Enable
                ' values must not be Nothing. Two fresh instances compare equal because both start
                ' with the empty string.
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If

                Return True

            End With
        End Function

    End Class
End Namespace
