' Carries one print counter entry, a type text and a count text, in a form XmlSerializer can write
' and read through its public properties and parameterless constructor. Both fields begin as empty
' strings, which Equals depends on when it calls Equals on Me's values. Copy produces an
' independent instance with the same two strings. Equals reports equality only when both texts
' match exactly, in the same case.
#Region " Option "

Option Strict On
Option Explicit On

#End Region

Namespace AdminInfo.Counter.Parameter
	''' <summary>
	''' [クラス] 
	''' カウンター情報定義-プリントカウンター
	''' </summary>
    <System.Xml.Serialization.XmlType([Namespace]:="DataObjectV61.Device.AdminInfo.Counter.Parameter")> _
    Public Class CPrintCounterInfo

        'メンバー変数
        Private myType As String
        Private myCount As String

        '　プロパティ(テキスト)
        Public Property Type() As String
            Get
                Return myType
            End Get

            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        Public Property Count() As String
            Get
                Return myCount
            End Get
            Set(ByVal Value As String)
                myCount = Value
            End Set
        End Property

        'コンストラクタ
        Public Sub New()
            ' Empty defaults also mean that an entry never filled in compares equal to another
            ' untouched entry.
            myType = ""
            myCount = ""
        End Sub

        ''' <summary>
        ''' [関数] 
        ''' インスタンスのコピーを返します。(ディープコピー)
        ''' </summary>
        ''' <returns>CPrintCounterInfoクラス(ディープコピーインスタンス)</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPrintCounterInfo

            Dim oInstance As New CPrintCounterInfo
            With oInstance
                .Type = Me.Type
                .Count = Me.Count

            End With

            Return oInstance

        End Function



        ''' <summary>
        ''' [関数] 
        ''' インスタンスの同値性を判定します。
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>true:等しい</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CPrintCounterInfo) As Boolean

            With objInfo
                ' objInfo must not be Nothing, since its properties are read directly.
                If Not (Me.Type.Equals(.Type)) Then Return False
                If Not (Me.Count.Equals(.Count)) Then Return False
            End With

            Return True

        End Function

	End Class

End Namespace
