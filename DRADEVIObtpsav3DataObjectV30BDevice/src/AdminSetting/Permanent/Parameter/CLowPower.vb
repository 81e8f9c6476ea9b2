' Keeps one low-power time value as a string. DispValue turns a non-numeric value into "0" for
' display and returns a numeric one unchanged.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' 省電力移行時間設定
    ''' </summary>
    <XmlType(namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CLowPower

        Private myValue As String = ""

        ' 値
        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal Value As String)
                myValue = Value
            End Set
        End Property
        ''' <summary>
        ''' copy
        ''' </summary>
        ''' <returns>コピーインスタンス</returns>
        Public Function Copy() As CLowPower
            Dim objInfo As New CLowPower

            With objInfo
                .Value = Me.Value
            End With
            Return objInfo
        End Function
        ''' <summary>
        ''' equals
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CLowPower) As Boolean
            With objInfo

                ' Compares the raw text, so "05" and "5" are unequal even though DispValue shows
                ' both as numbers.
                If Not Value.Equals(.Value) = True Then
                    Return False
                End If
                Return True
            End With
        End Function
        ''' <summary>
        ''' 表示用の値を返す
        ''' </summary>
        Public Function DispValue() As String
            ' IsNumeric decides the branch: "" or "abc" give "0", while "15" is returned as "15";
            ' the stored value itself is never rewritten.
            If IsNumeric(myValue) = False Then
                Return "0"
            End If
            Return myValue.ToString
        End Function
    End Class
End Namespace
