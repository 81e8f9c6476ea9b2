' Wraps the list of supported-version entries as one version-information object for XML
' serialization. Its Copy and its Equals overload hand off to the list's own Copy and Equals.
Option Strict On
Option Explicit On


Namespace Version
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV345.Device.Version")> _
        Public Class COpenAPIVersionInf

        ''' <summary>
        ''' Created empty in the constructor so that Copy and Equals have a list to call on;
        ''' assigning Nothing through the property makes Copy throw.
        ''' </summary>
        Private mySupportVersion As COpenAPISupportVersionList

        '+----------------------------------------------------------------------+
        '| コンストラクタ                                                                |
        '+----------------------------------------------------------------------+
        Public Sub New()
            '----------------------------------------------------------------------------------
            ' <<  メソッド機能説明  >>
            '    機能   :    メンバ変数の初期化
            '    引数   :    [IN]    なし
            '                [OUT]   なし
            '                [IN,OUT]なし
            '    戻り値 :    なし
            '    機能説明:
            '----------------------------------------------------------------------------------

            mySupportVersion = New COpenAPISupportVersionList()

        End Sub

        '+----------------------------------------------------------------------+
        '| Public Member                                                        |
        '+----------------------------------------------------------------------+
        Public Property [SupportVersion]() As COpenAPISupportVersionList
            Get
                Return mySupportVersion
            End Get
            Set(ByVal value As COpenAPISupportVersionList)
                mySupportVersion = value
            End Set
        End Property

        '+----------------------------------------------------------------------+
        '| Process                                                              |
        '+----------------------------------------------------------------------+
        Public Function Copy() As COpenAPIVersionInf
            '----------------------------------------------------------------------------------
            ' <<  メソッド機能説明  >>
            '    機能   :    クラス内のデータをディープコピーする
            '    引数   :    [IN]    なし
            '                [OUT]   COpenAPIVersionInf クラス(ディープコピー)
            '                [IN,OUT]なし
            '    戻り値 :
            '    機能説明:
            '----------------------------------------------------------------------------------

            '関数の初期化
            Copy = New COpenAPIVersionInf

            With Copy
                ' The list's Copy deep-copies each entry, so changing the copy's entries leaves
                ' this object's entries untouched.
                .SupportVersion = Me.SupportVersion.Copy()
            End With

        End Function

        ''' <summary>
        ''' Declared with Overloads, so Object.Equals(Object) still compares references.
        ''' </summary>
        Public Overloads Function Equals( _
        ByVal objInfo As COpenAPIVersionInf _
        ) As Boolean

            With objInfo
                ' Returns False when the other object's list is Nothing, because the list's Equals
                ' checks for that; a Nothing objInfo itself throws instead.
                If Me.SupportVersion.Equals(.SupportVersion) = False Then
                    Return False
                End If
            End With

            Return True

        End Function
    End Class
End Namespace
