' Holds three power-related status values, sub power, sleep and low power, as strings, with Copy
' for an independent duplicate and Equals for comparing all three. Every field starts as an empty
' string, so a new instance can be compared at once. The XmlType attribute places the type in the
' AdminInfo.Status XML namespace for System.Xml.Serialization.
Namespace AdminInfo.Status

    ''' <summary>
    ''' パワーのステータスを管理するクラス
    ''' 機種依存データ：共通
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.AdminInfo.Status")> _
    Public Class CPowerStatus

#Region "Field"
        ''' <summary></summary>
        ''' <remarks></remarks>
        Private mySubPower As String = ""

        ''' <summary></summary>
        ''' <remarks></remarks>
        Private mySleep As String = ""

        ''' <summary></summary>
        ''' <remarks></remarks>
        Private myLowPower As String = ""
#End Region

#Region "Property"
        ''' <summary>
        ''' サブパワー
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SubPower() As String
            Get
                ' No validation is done, so any text, including Nothing, is stored; a Nothing
                ' makes this instance's Equals throw.
                Return mySubPower
            End Get
            Set(ByVal value As String)
                mySubPower = value
            End Set
        End Property

        ''' <summary>
        ''' スリープ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Sleep() As String
            Get
                Return mySleep
            End Get
            Set(ByVal value As String)
                mySleep = value
            End Set
        End Property

        ''' <summary>
        ''' ローパワー
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LowPower() As String
            Get
                ' LowPower is kept as text like the others, so a value is only equal to another
                ' with exactly the same characters.
                Return myLowPower
            End Get
            Set(ByVal value As String)
                myLowPower = value
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPowerStatus
            ' Field assignment of immutable strings is all the copy needs to be independent.
            Dim mySelf As New CPowerStatus
            With mySelf
                .SubPower = Me.SubPower
                .Sleep = Me.Sleep
                .LowPower = Me.LowPower
            End With
            Return mySelf
        End Function

        ''' <summary>
        ''' 比較メソッド
        ''' </summary>
        ''' <param name="objInfo">設定情報インスタンス</param>
        ''' <returns>True:一致 False:不一致</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CPowerStatus) As Boolean
            ' Checks SubPower, Sleep and LowPower in order with ordinal, case-sensitive comparison
            ' and stops at the first difference. A Nothing argument is not handled and throws.
            With objInfo
                If Me.SubPower.Equals(.SubPower) = False Then
                    Return False
                End If
                If Me.Sleep.Equals(.Sleep) = False Then
                    Return False
                End If
                If Me.LowPower.Equals(.LowPower) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

    End Class

End Namespace
