' Keeps one counter entry as two strings, Type and Count, which XmlSerializer writes under the
' Counter.Parameter namespace. New fills both with empty strings, Copy carries both over, and
' Equals needs both to match exactly.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization

Namespace AdminInfo.Counter.Parameter
    ''' <summary>
    ''' 　クラス　: CModeCounterInfo
    ''' </summary>
    ''' <remarl>
    ''' Mode Counter 情報保持クラスです。
    ''' </remarl>
    <XmlType(Namespace:="DataObjectV67.Device.AdminInfo.Counter.Parameter")> _
    Public Class CModeCounterInfo
        Private myType As String
        ''' <summary>
        ''' Count is stored as text and never parsed here; "10" and "10.0" are unequal to Equals.
        ''' </summary>
        Private myCount As String
        ''' <summary>
        ''' メンバ変数　: Type 
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Type() As String
            Get
                Return (Me.myType)
            End Get
            Set(ByVal Value As String)
                Me.myType = Value
            End Set
        End Property
        ''' <summary>
        ''' メンバ変数　: Count 
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Count() As String
            Get
                Return (Me.myCount)
            End Get
            Set(ByVal Value As String)
                Me.myCount = Value
            End Set
        End Property
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Empty strings instead of Nothing mean a fresh or partly deserialized object can be
            ' compared without Me.Type or Me.Count throwing.
            Me.myType = ""
            Me.myCount = ""
        End Sub
        ''' <summary>
        ''' メソッド　: Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Public Function Copy() As CModeCounterInfo
            Dim theCopy As New CModeCounterInfo()

            ' Assigning the two strings is a complete copy, because a String cannot be altered in
            ' place.
            With theCopy
                .Type = Me.Type
                .Count = Me.Count
            End With
            Return (theCopy)
        End Function
        ''' <summary>
        ''' メソッド　: Equals
        ''' </summary>
        ''' <param name="objInfo">比較対象インスタンス</param>
        ''' <returns>比較結果</returns>
        ''' <remarks>
        ''' 　すべてのメンバ項目について、自分が保持する内容と比較します。
        ''' </remarks>
        Public Function Equals(ByVal objInfo As CModeCounterInfo) As Boolean
            ' objInfo must not be Nothing. Type is checked before Count, both ordinally and with
            ' letter case, and the first mismatch returns False.
            With objInfo
                If Not Me.Type.Equals(.Type) Then Return (False)
                If Not Me.Count.Equals(.Count) Then Return (False)
            End With
            Return (True)
        End Function
    End Class
End Namespace
