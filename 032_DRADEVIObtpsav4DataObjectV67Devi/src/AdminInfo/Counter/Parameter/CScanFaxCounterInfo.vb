' Represents one counter entry as a Type string and a Count string, serialized by XmlSerializer
' under the Counter.Parameter namespace. The constructor sets both to "", Copy duplicates them,
' and Equals compares Type then Count as exact text.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization

Namespace AdminInfo.Counter.Parameter
    ''' <summary>
    ''' 　クラス　: CScanFaxCounterInfo
    ''' </summary>
    ''' <remarl>
    ''' Scan/Fax Counter 情報保持クラスです。
    ''' </remarl>
    <XmlType(Namespace:="DataObjectV67.Device.AdminInfo.Counter.Parameter")> _
    Public Class CScanFaxCounterInfo
        Private myType As String
        ''' <summary>
        ''' Count is kept as text, so "1000" and "1,000" are different values to Equals.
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
            ' Starting both fields at "" means Me.Type.Equals and Me.Count.Equals cannot throw on
            ' a newly constructed object.
            Me.myType = ""
            Me.myCount = ""
        End Sub
        ''' <summary>
        ''' メソッド　: Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Public Function Copy() As CScanFaxCounterInfo
            Dim theCopy As New CScanFaxCounterInfo()

            ' Assigning both strings yields a full copy, because String instances are immutable.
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
        Public Function Equals(ByVal objInfo As CScanFaxCounterInfo) As Boolean
            ' objInfo must not be Nothing. Type is compared first, ordinally and with letter case,
            ' and any mismatch returns False at once.
            With objInfo
                If Not Me.Type.Equals(.Type) Then Return (False)
                If Not Me.Count.Equals(.Count) Then Return (False)
            End With
            Return (True)
        End Function
    End Class
End Namespace
