' Holds a time zone offset as Hour and Minute strings for XML serialization. Copy produces an
' independent instance, and Equals compares both strings in order.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    ''' <summary>
    ''' TimeZone用のクラスです
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV53.Device.UserAuth.Parameter")> _
    Public Class CDateAndTimeZone
        ''' <summary>
        ''' Empty strings rather than Nothing let Equals call String.Equals on both fields without a
        ''' null check.
        ''' </summary>
        Public Sub New()
            'インスタンス生成時は常にデフォルト値で作成
            mHour = ""
            mMinute = ""
        End Sub

        ''' <summary>
        ''' コピーします.
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDateAndTimeZone

            ' Both members are immutable strings, so copying the references is enough to give an
            ' independent object.
            Dim objInfo As New CDateAndTimeZone
            With objInfo
                .Hour = Me.Hour
                .Minute = Me.Minute
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' すべてのプロパティーについて情報が一致するか確認します.
        ''' </summary>
        ''' <param name="objInfo">比較対象のコピー元オブジェクトを指定します.</param>
        ''' <returns>等しいとき True, 異なるとき False</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CDateAndTimeZone) As Boolean
            ' objInfo must not be Nothing. Comparison is ordinal and case-sensitive with no
            ' numeric parsing, so Hour "+9" and "9" differ. Minute is only checked when Hour
            ' matches.
            With objInfo
                If Not Me.Hour.Equals(.Hour) Then
                    Return False
                End If
                If Not Me.Minute.Equals(.Minute) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' Hour
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Hour() As String
            Get
                Return Me.mHour
            End Get
            Set(ByVal value As String)
                Me.mHour = value
            End Set
        End Property
        Private mHour As String

        ''' <summary>
        ''' Minute
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Minute() As String
            Get
                Return Me.mMinute
            End Get
            Set(ByVal value As String)
                Me.mMinute = value
            End Set
        End Property
        Private mMinute As String

    End Class

End Namespace
