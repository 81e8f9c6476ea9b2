' Holds one vertical setting (an enable flag, a direction and a value) as strings so that
' XmlSerializer can write and read it under the type name Vertical. The constructor and SetDefault
' both put the object in the same blank state, and Copy makes a separate instance field by field.
' Equals compares loosely: the flag by its Boolean meaning, and the value as a number when both
' sides parse as numbers. IsEnable is a Boolean view over the same enable string and is left out
' of the XML.
Option Strict On
Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' Vertical設定クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlTypeAttribute(TypeName:="Vertical")> _
    Public Class CVertical

#Region " XMLシリアル化用メンバ "
        ''' <summary>
        ''' 有効/無効
        ''' </summary>
        ''' <remarks></remarks>
        Private myEnable As String

        ''' <summary>
        ''' 方向
        ''' </summary>
        ''' <remarks></remarks>
        Private myDirection As String

        ''' <summary>
        ''' 値
        ''' </summary>
        ''' <remarks></remarks>
        Private myValue As String
#End Region

#Region "定数定義"
        ''' <summary>
        ''' しおり設定方向[上]
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ComComVerticalDirectionTop As String = "Top"

        ''' <summary>
        ''' しおり設定方向[下]
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ComComVerticalDirectionBottom As String = "Bottom"

#End Region

#Region " XMLシリアル化用プロパティ "
        ''' <summary>
        ''' 有効/無効
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' 方向
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Direction() As String
            Get
                Return myDirection
            End Get
            Set(ByVal value As String)
                myDirection = value
            End Set
        End Property

        ''' <summary>
        ''' 値
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal value As String)
                myValue = value
            End Set
        End Property

#End Region

#Region " コンストラクタ "

        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Defaults: Enable holds the VB text of False, so IsEnable reads False. Direction and
            ' Value start as empty strings rather than Nothing, so Equals can call String.Equals
            ' on them.
            MyBase.New()
            ' ''デフォルト値をセット
            myEnable = CType(False, String)
            myDirection = ""
            myValue = ""
        End Sub

#End Region

#Region " Copy メソッド "
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>コピーオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CVertical
            ' Copies the raw strings through the public properties, so an enable text such as true
            ' keeps its exact spelling in the copy.
            Dim objInfo As New CVertical()
            objInfo.Enable = Me.Enable
            objInfo.Direction = Me.Direction
            objInfo.Value = Me.Value
            Return objInfo
        End Function
#End Region

#Region " Equals メソッド "
        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <returns>比較結果(True:同一 False:異なる)</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CVertical) As Boolean
            Dim objCompareInfo As CVertical
            objCompareInfo = CType(objInfo, CVertical)

            ' objInfo must not be Nothing; the first member access through this With block would
            ' throw.
            With objCompareInfo
                ' Compares the converted Booleans rather than the strings, so True and TRUE count
                ' as equal. An enable text that VB cannot convert to Boolean throws here.
                If Not Me.IsEnable.Equals(.IsEnable) Then
                    Return False
                End If
                ' Direction is compared exactly and case-sensitively, so the Top constant and top
                ' differ.
                If Not Me.Direction.Equals(.Direction) Then
                    Return False
                End If
                ' Numeric branch: both values are parsed to Double and compared by their formatted
                ' text, so 05 and 5 both become 5 and match. If either side is not numeric, the
                ' exact string comparison below is used instead.
                If IsNumeric(Me.Value) And IsNumeric(.Value) Then
                    If Not CDbl(Me.Value).ToString.Equals(CDbl(.Value).ToString) Then
                        Return False
                    End If
                Else
                    If Not Me.Value.Equals(.Value) Then
                        Return False
                    End If
                End If
            End With
            ' Only clears the local variable; the caller's object is not touched.
            objCompareInfo = Nothing
            Return True

        End Function
#End Region

#Region " SetDefault メソッド "
        ''' <summary>
        ''' デフォルト値を設定する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' Must stay in step with the constructor so that a reset object equals a newly built
            ' one.
            myEnable = CType(False, String)
            myDirection = ""
            myValue = ""
        End Sub
#End Region

#Region " XMLシリアル化用"
        ''' <summary>
        ''' 有効/無効
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' VB string-to-Boolean conversion accepts True or False in any case and also
                ' numeric text, where 0 gives False and any other number gives True.
                Return CType(myEnable, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                ' Stores the VB text form of the Boolean, so the serialized Enable element carries
                ' True or False.
                myEnable = CType(Value, String)
            End Set
        End Property
#End Region

    End Class

End Namespace
