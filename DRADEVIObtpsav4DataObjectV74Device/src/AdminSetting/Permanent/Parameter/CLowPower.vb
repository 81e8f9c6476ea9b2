' Wraps a single power-saving time kept as text. It offers a copy, an ordinal text comparison and
' a display form that falls back to "0"; no range check is made.
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent.Parameter
    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CLowPower
        Private myValue As String
        ''' <summary>
        ''' 節電時間０～９９
        ''' </summary>
        Public Property Value() As String
            Get
                Return Me.myValue
            End Get
            Set(ByVal Value As String)
                Me.myValue = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Because the value starts empty, DispValue shows "0" until a value is set.
            Me.myValue = ""
        End Sub

        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        Public Function Copy() As CLowPower
            Dim sendObj As New CLowPower
            With sendObj
                .Value = Me.Value
            End With
            Return sendObj
        End Function

        ''' <summary>
        ''' 比較メソッド
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CLowPower) As Boolean
            With objInfo
                ' The texts are compared ordinally, so "05" and "5" count as different.
                If Not Me.Value.Equals(.Value) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' 表示用メソッド
        ''' </summary>
        Public Function DispValue() As String

            ' IsNumeric accepts any text that converts to a number. For example, "" or "abc" gives
            ' "0", while "15" is returned as stored.
            If IsNumeric(Me.myValue) = False Then
                Return "0"
            Else
                Return Me.myValue.ToString
            End If

        End Function

    End Class
End Namespace
