' Keeps three CCustomPatternSettingDetail slots, serialized as Custom1, Custom2 and Custom3. It
' provides deep copying and slot-by-slot comparison by calling the detail's own Copy and Equals.
' The constructor fills every slot, and a setter that stores Nothing makes Copy and Equals throw
' NullReferenceException. There is no XmlType attribute, so XmlSerializer takes the XML type name
' from the class name.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>
    ''' Custom pattern(キー操作+ジョブボタン)用のクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCustomPatternSetting
        ''' <summary>カスタムパターン１</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlElement(ElementName:="Custom1")> _
        Public Property Custom1() As CCustomPatternSettingDetail
            Get
                Return Me.myCustom1
            End Get
            Set(ByVal value As CCustomPatternSettingDetail)
                Me.myCustom1 = value
            End Set
        End Property
        Private myCustom1 As CCustomPatternSettingDetail

        ''' <summary>カスタムパターン2</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlElement(ElementName:="Custom2")> _
        Public Property Custom2() As CCustomPatternSettingDetail
            Get
                Return Me.myCustom2
            End Get
            Set(ByVal value As CCustomPatternSettingDetail)
                Me.myCustom2 = value
            End Set
        End Property
        Private myCustom2 As CCustomPatternSettingDetail

        ''' <summary>カスタムパターン3</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlElement(ElementName:="Custom3")> _
        Public Property Custom3() As CCustomPatternSettingDetail
            Get
                Return Me.myCustom3
            End Get
            Set(ByVal value As CCustomPatternSettingDetail)
                Me.myCustom3 = value
            End Set
        End Property
        Private myCustom3 As CCustomPatternSettingDetail

        ''' <summary>
        ''' All three slots are filled up front. So when deserialized XML lacks a CustomN element,
        ''' that slot still holds a detail at its defaults.
        ''' </summary>
        Public Sub New()
            Me.myCustom1 = New CCustomPatternSettingDetail
            Me.myCustom2 = New CCustomPatternSettingDetail
            Me.myCustom3 = New CCustomPatternSettingDetail
        End Sub

        ''' <summary>
        ''' コピーします.
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCustomPatternSetting
            Dim objInfo As New CCustomPatternSetting
            With objInfo
                ' Each slot is copied with the detail's Copy, which builds a new instance, so no
                ' detail is shared between the two objects.
                .Custom1 = Me.Custom1.Copy
                .Custom2 = Me.Custom2.Copy
                .Custom3 = Me.Custom3.Copy
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' すべてのプロパティーについて情報が一致するか確認します.
        ''' </summary>
        ''' <param name="objInfo">比較対象のコピー元オブジェクトを指定します.</param>
        ''' <returns>等しいとき True, 異なるとき False</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CCustomPatternSetting) As Boolean
            With objInfo
                ' Short-circuits at the first unequal slot. Passing Nothing as objInfo throws
                ' NullReferenceException.
                If Not Me.Custom1.Equals(.Custom1) Then
                    Return False
                End If
                If Not Me.Custom2.Equals(.Custom2) Then
                    Return False
                End If
                If Not Me.Custom3.Equals(.Custom3) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

End Namespace
