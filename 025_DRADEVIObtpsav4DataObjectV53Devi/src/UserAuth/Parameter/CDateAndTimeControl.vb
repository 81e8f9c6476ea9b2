' Pairs a CDateAndTime value with two free-form strings, DisplyType and DefaultType, as an
' XML-serializable parameter. The constructor gives an empty date and time and empty strings. Copy
' deep-copies the nested value through CDateAndTime.Copy. Equals compares the value first and then
' the two strings, stopping at the first difference.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    ''' <summary>
    ''' DateAndTimeControl用のクラスです
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV53.Device.UserAuth.Parameter")> _
    Public Class CDateAndTimeControl
        ''' <summary>
        ''' These defaults keep Value and both strings non-Nothing, which Copy and Equals assume
        ''' without checking.
        ''' </summary>
        Public Sub New()
            'インスタンス生成時は常にデフォルト値で作成
            mValue = New CDateAndTime()
            mDisplyType = ""
            mDefaultType = ""
        End Sub

        ''' <summary>
        ''' コピーします.
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDateAndTimeControl

            Dim objInfo As New CDateAndTimeControl
            With objInfo
                ' Value.Copy also copies its nested time zone, so the whole object tree is
                ' duplicated rather than shared.
                .Value = Me.Value.Copy()
                .DisplyType = Me.DisplyType
                .DefaultType = Me.DefaultType
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' すべてのプロパティーについて情報が一致するか確認します.
        ''' </summary>
        ''' <param name="objInfo">比較対象のコピー元オブジェクトを指定します.</param>
        ''' <returns>等しいとき True, 異なるとき False</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CDateAndTimeControl) As Boolean
            ' objInfo must not be Nothing. The nested comparison is ordinal on the raw strings, so
            ' two controls with identical type strings but Value.Day "1" versus "01" compare
            ' unequal.
            With objInfo
                If Not Me.Value.Equals(.Value) Then
                    Return False
                End If
                If Not Me.DisplyType.Equals(.DisplyType) Then
                    Return False
                End If
                If Not Me.DefaultType.Equals(.DefaultType) Then
                    Return False
                End If
            End With
            Return True
        End Function
        ''' <summary>
        ''' DateAndTimeの値
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Value() As CDateAndTime
            Get
                Return Me.mValue
            End Get
            Set(ByVal value As CDateAndTime)
                Me.mValue = value
            End Set
        End Property
        ''' <summary>
        ''' Replacing this with Nothing makes Copy and Equals raise a null reference when they call
        ''' into it.
        ''' </summary>
        Private mValue As CDateAndTime

        ''' <summary>
        ''' DisplyType
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DisplyType() As String
            Get
                Return Me.mDisplyType
            End Get
            Set(ByVal value As String)
                Me.mDisplyType = value
            End Set
        End Property
        Private mDisplyType As String

        ''' <summary>
        ''' DefaultType
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DefaultType() As String
            Get
                Return Me.mDefaultType
            End Get
            Set(ByVal value As String)
                Me.mDefaultType = value
            End Set
        End Property
        Private mDefaultType As String

    End Class

End Namespace
