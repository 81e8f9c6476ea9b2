' A typed CollectionBase wrapper holding CBySizeCounterInfo items, with a deep Copy, an
' order-sensitive Equals and a lookup of a count by paper size. GetByType converts an EComSizeCode
' member to its name. It returns the parsed Count of the first item whose SizeCode has exactly
' that text, or -1 when no item does. The enum's member names are therefore the size code strings
' the items are expected to carry.
#Region " Option "

Option Strict On
Option Explicit On

#End Region

Namespace AdminInfo.Counter.Parameter

	''' <summary>
	''' [クラス] 
	''' CBySizeCounterInfoのコレクション
	''' </summary>
	''' <remarks></remarks>
    <System.Xml.Serialization.XmlType([Namespace]:="DataObjectV61.Device.AdminInfo.Counter.Parameter")> _
    Public Class CBySizeCounterInfoList
        Inherits System.Collections.CollectionBase

        Public Default Property Item(ByVal index As Integer) As CBySizeCounterInfo
            Get
                Return CType(Me.List.Item(index), CBySizeCounterInfo)
            End Get
            Set(ByVal Value As CBySizeCounterInfo)
                Me.List.Item(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CBySizeCounterInfo) As Integer
            Return Me.List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CBySizeCounterInfo) As Integer
            Return Me.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CBySizeCounterInfo)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CBySizeCounterInfo)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CBySizeCounterInfo) As Boolean
            Return Me.List.Contains(value)
        End Function

        ''' <summary>
        ''' [関数] 
        ''' インスタンスのコピーを返します。(ディープコピー)
        ''' </summary>
        ''' <returns>CBySizeCounterInfoListクラス(ディープコピーインスタンス)</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CBySizeCounterInfoList

            Dim oInstance As New CBySizeCounterInfoList
            ' Each item is cloned through its own Copy and added in index order.
            For ii As Integer = 0 To Me.Count - 1
                oInstance.Add(Me.Item(ii).Copy)
            Next ii

            Return oInstance

        End Function

        ''' <summary>
        ''' [関数] 
        ''' インスタンスの同値性を判定します。
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>true:等しい</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CBySizeCounterInfoList) As Boolean

            If objInfo Is Nothing Then
                Return False
            End If
            ' Unequal counts end the comparison at once; otherwise items are matched index by
            ' index.
            If Not (objInfo.Count = Me.Count) Then
                Return False
            End If

            For ii As Integer = 0 To Me.Count - 1

                If Not (objInfo.Item(ii).Equals(Me.Item(ii))) Then
                    Return False
                End If

            Next ii

            Return True

        End Function


        Public Function GetByType(ByVal _Type As EComSizeCode) As Long
            ' For example, EComSizeCode.In8_1_2x11 yields "In8_1_2x11", and only an item whose
            ' SizeCode is exactly that text, in the same case, matches.
            Dim iIndexStr As String = _Type.ToString()

            For iCnt As Integer = 0 To Me.Count - 1
                If Me.Item(iCnt).SizeCode.Equals(iIndexStr) Then
                    ' The Count text of the first match is parsed with Convert.ToInt64, so "42"
                    ' gives 42. Text that is not an integer raises an exception instead of falling
                    ' through to -1.
                    Return Convert.ToInt64(Me.Item(iCnt).Count)
                End If
            Next

            Return -1
        End Function

        '用紙サイズコード属性
        '注意事項
        'メンバー名と同値の定数定義をしないでください。
        'SerializeObject(Object)で処理する際にenumの同値の定数との比較を
        '行っているため、同値の定数が定義されている場合定数値に置き換わって
        'シリアライズされてしまいます。
        Public Enum EComSizeCode
            ''' <summary>
            ''' GetByType searches for the member names, not their numeric values, so renaming a
            ''' member changes which SizeCode text it matches.
            ''' </summary>
            A3
            B4
            A4
            B5
            A5
            B6
            A6
            Fls1
            Fls2
            Fls3
            Fls4
            Fls5
            Fls6
            In11x17
            In8_1_2x14
            In8_1_2x11
            In7_1_4x10_1_2
            In5_1_2x8_1_2
            JapanesePostCard
            Unknown
        End Enum

    End Class

End Namespace
