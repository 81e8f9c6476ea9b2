' Holds a vertical setting as three strings serialized to XML as Vertical: an enable flag, a
' direction (constants Top and Bottom) and a value. The enable flag is kept as text. IsEnable
' converts it to and from Boolean and is left out of the XML. Equals compares the flag as a
' Boolean and compares the value numerically when both sides parse as numbers, so texts that
' differ only in format still match.
Option Explicit On

Namespace Address.Parameter
    '
    ' Verticalオブジェクト
    '
    <System.Xml.Serialization.XmlType(TypeName:="Vertical")> _
    Public Class CVertical
        Private myEnable As String
        Private myDirection As String
        Private myValue As String

        ''' <summary>
        ''' Expected Direction texts; Direction itself is not checked against them by the setter or
        ''' by Equals.
        ''' </summary>
        Public Const ComComVerticalDirectionTop As String = "Top"
        Public Const ComComVerticalDirectionBottom As String = "Bottom"

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        Public Property Direction() As String
            Get
                Return myDirection
            End Get
            Set(ByVal value As String)
                myDirection = value
            End Set
        End Property
        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal value As String)
                myValue = value
            End Set
        End Property

        Public Sub New()
            ' Assigning False to the String field stores the text "False", which CBool in IsEnable
            ' reads back as False.
            myEnable = False
            myDirection = ""
            myValue = ""
        End Sub

        ''' <summary>
        ''' オブジェクト間COPY
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>コピー先ｵﾌﾞｼﾞｪｸﾄ生成</remarks>
        Public Function Copy() As CVertical
            Dim objInfo As New CVertical

            With objInfo
                .Enable = Me.Enable
                .Direction = Me.Direction
                .Value = Me.Value
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' オブジェクトの比較
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>True/False:一致/不一致</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CVertical) As Boolean
            With objInfo
                ' Going through IsEnable makes "True" and "true" equal. Each side's Enable must be
                ' text CBool accepts ("True"/"False" in any case, or a number), otherwise
                ' InvalidCastException is raised.
                If Me.IsEnable.Equals(.IsEnable) = False Then
                    Return False
                End If
                ' Direction is compared ordinally and case-sensitively, so "Top" and "top" differ.
                If Me.Direction.Equals(.Direction) = False Then
                    Return False
                End If
                ' Both IsNumeric calls run (And, not AndAlso). Example: "1.50" and "1.5" both
                ' become 1.5 and print as "1.5", so they match. "1.5" against "abc" falls to the
                ' ordinal string comparison below and differs.
                If IsNumeric(Me.Value) And IsNumeric(.Value) Then
                    If CDbl(Me.Value).ToString.Equals(CDbl(.Value).ToString) = False Then
                        Return False
                    End If
                Else
                    If Me.Value.Equals(.Value) = False Then
                        Return False
                    End If
                End If

            End With
            Return True
        End Function

        ''' <summary>
        ''' デフォルト値設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' Same values as the constructor, applied to an existing instance.
            myEnable = False
            myDirection = ""
            myValue = ""
        End Sub

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' The Boolean-to-String conversion stores "True" or "False", which CBool reads
                ' back in the getter.
                myEnable = value
            End Set
        End Property
    End Class
End Namespace
