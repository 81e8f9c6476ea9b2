Option Explicit On

Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter


    ''' <summary>
    '''   デフォルトの件名番号／内容番号を持つ
    ''' </summary>
    <XmlType(TypeName:="Email")> _
    Public Class CEMailDefault
#Region " 宣言 "

        '件名
        Private mySubjectNo As String = ""
        ''' <summary>
        ''' Number of the default subject, held as text and empty until set.
        ''' </summary>
        Public Property SubjectNo() As String
            Get
                Return mySubjectNo
            End Get
            Set(ByVal value As String)
                mySubjectNo = value
            End Set
        End Property

        '内容
        Private myContentNo As String = ""
        Public Property ContentNo() As String
            Get
                Return myContentNo
            End Get
            Set(ByVal value As String)
                myContentNo = value
            End Set
        End Property

#End Region

#Region " メソッド "

        ''' <summary>
        '''     初期化
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        '''     このオブジェクトの内容を別のオブジェクトにコピーする
        ''' </summary>
        ''' <returns>コピーしたオブジェクト</returns>
        Public Function Copy() As CEMailDefault
            Dim objInfo As New CEMailDefault
            With objInfo
                .SubjectNo = SubjectNo
                .ContentNo = ContentNo
            End With
            Return objInfo
        End Function

        ''' <summary>
        '''     プロパティ比較
        ''' </summary>
        ''' <returns>プロパティが一致するか否か</returns>
        Public Overloads Function Equals(ByVal objInfo As CEMailDefault) As Boolean

            ' objInfo must not be Nothing. The numbers are compared as exact text, so "01" and "1"
            ' differ here, although CContentSetting.IsDefault treats them as the same number.
            With objInfo
                If Me.SubjectNo.Equals(.SubjectNo) = False Then
                    Return False
                End If
                If Me.ContentNo.Equals(.ContentNo) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

#End Region

    End Class


End Namespace
