' Holds one on/off setting as the text "On" or "Off", "Off" by default, with Copy, Equals,
' SetDefault and a Boolean IsEnable view that maps to and from those two words and that XML
' serialization skips.
Namespace Address.Parameter
    ''' <summary>
    '''   該当なし
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV31.Device.Address.Parameter")> _
    Public Class CWithPrint
        ''' <summary>
        '''   該当なし
        ''' </summary>
        Public Const ComOnOffEnabledOff As String = "Off"

        ''' <summary>
        '''   該当なし
        ''' </summary>
        Public Const ComOnOffEnabledOn As String = "On"

        ''' <summary>
        '''   該当なし
        '''   対応コンストラクタ： []
        ''' </summary>
        Public Property Enable() As String
            Get
                ' The field is declared below the property, but its "Off" initializer still runs
                ' when the object is built, so a new instance reads "Off".
                Return myEnable
            End Get
            Set(ByVal value As String)
                ' Stores any string; IsEnable treats every value other than "On" as off.
                myEnable = value
            End Set
        End Property

        '''<summary>
        '''   該当なし
        '''</summary>
        Private myEnable As String = ComOnOffEnabledOff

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
        Public Function Copy() As CWithPrint
            Dim ObjCopy As New CWithPrint

            With ObjCopy
                ' Only Enable exists, so the copy is a single string assignment.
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
        Public Overloads Function Equals(ByVal objInfo As CWithPrint) As Boolean
            ' Compares the raw text with ordinal String.Equals, so two objects holding different
            ' off text, such as "Off" and "", are unequal even though IsEnable reads False for
            ' both.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If

                Return True

            End With
        End Function

        ''' <summary>
        '''   該当なし
        ''' </summary>
        Public Sub SetDefault()
            ' Writes the same "Off" that the initializer uses.
            myEnable = ComOnOffEnabledOff
        End Sub

        ''' <summary>
        '''   該当なし
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Only text equal to "On" reads True; "Off", an empty string or any other value
                ' reads False, so this getter raises no conversion error.
                If myEnable = ComOnOffEnabledOn Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Maps True to "On" and False to "Off", so after a set the text is one of the two
                ' named constants.
                If value Then
                    myEnable = ComOnOffEnabledOn
                Else
                    myEnable = ComOnOffEnabledOff
                End If
            End Set
        End Property

    End Class
End Namespace
