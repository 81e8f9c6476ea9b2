' A typed collection of CTotalCounterInfo built on CollectionBase: the inner List stores the
' items, and the members here add typed access, a deep Copy, an element-wise Equals and a lookup
' of a counter value by kind. GetByType turns an ETotalCounterType2 member into its name and
' searches the items' Type strings for it, so the enum's member names act as the matching keys.
#Region " Option "

Option Strict On
Option Explicit On

#End Region

#Region " Imports "

Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminInfo.Counter.Parameter

#End Region

Namespace AdminInfo.Counter

	''' <summary>
	''' [クラス] 
	''' 案内型対応
	''' </summary>
	''' <remarks></remarks>
    <System.Xml.Serialization.XmlType([Namespace]:="DataObjectV61.Device.AdminInfo.Counter")> _
    Public Class CTotalCounterInfoList
		Inherits System.Collections.CollectionBase

		Public Default Property Item(ByVal index As Integer) As CTotalCounterInfo
			Get
				Return CType(Me.List.Item(index), CTotalCounterInfo)
			End Get
			Set(ByVal Value As CTotalCounterInfo)
				Me.List.Item(index) = Value
			End Set
		End Property

		Public Function Add(ByVal value As CTotalCounterInfo) As Integer
			Return Me.List.Add(value)
		End Function

		Public Function IndexOf(ByVal value As CTotalCounterInfo) As Integer
			Return Me.List.IndexOf(value)
		End Function

		Public Sub Insert(ByVal index As Integer, ByVal value As CTotalCounterInfo)
			Me.List.Insert(index, value)
		End Sub

		Public Sub Remove(ByVal value As CTotalCounterInfo)
			Me.List.Remove(value)
		End Sub

		Public Function Contains(ByVal value As CTotalCounterInfo) As Boolean
			Return Me.List.Contains(value)
		End Function

		''' <summary>
		''' [関数] 
		''' インスタンスのコピーを返します。(ディープコピー)
		''' </summary>
		''' <returns>CTotalCounterInfoListクラス(ディープコピーインスタンス)</returns>
		''' <remarks></remarks>
        Public Function Copy() As CTotalCounterInfoList

            Dim oInstance As New CTotalCounterInfoList
            ' Items are copied one by one in index order, so the copy keeps the same order and
            ' count.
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
        Public Function Equals(ByVal objInfo As CTotalCounterInfoList) As Boolean

			If objInfo Is Nothing Then
				Return False
			End If
			' Lists of different length are unequal. When the lengths match, items are compared
			' pairwise by index, so the same items in another order make the lists unequal.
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


        ' 機器情報　管理者情報　課金管理情報　要素　
        Public Function GetByType(ByVal _Type As ETotalCounterType2) As Long
            ' ToString on an enum gives the member name, so ETotalCounterType2.DuplexTotal becomes
            ' "DuplexTotal". The search compares that text ordinally, so an item's Type must match
            ' in case too.
            Dim iIndexStr As String = _Type.ToString()

            For iCnt As Integer = 0 To Me.Count - 1
                If Me.Item(iCnt).Type.Equals(iIndexStr) Then
                    ' Only the first matching item is used. Its Count text is parsed as a 64-bit
                    ' integer, so "1500" returns 1500, while non-numeric or empty text raises
                    ' FormatException.
                    Return Convert.ToInt64(Me.Item(iCnt).Count)
                End If
            Next

            ' -1 tells the caller that no item has the requested type.
            Return -1
        End Function


        'トータルカウンター属性
        Public Enum ETotalCounterType2
            ''' <summary>
            ''' Renaming a member changes the text GetByType searches for; the numeric values of the
            ''' members play no part in the lookup.
            ''' </summary>
            Total
            DuplexTotal
            Document
            Paper
            TotalLarge
            PrintPageTotal
            PaperSizeA3
            PaperSizeA4
            PaperSizeB4
            PaperSizeB5
            PaperSizeStatement
            PaperSizeLetter
            PaperSizeLegal
            PaperSizeLedger
            PaperSizeLong
            PaperSizeOther
            Nin12in1
            Nin14in1
            Nin1Other
            PaperTypeNormal
            PaperTypeNotDuplex
            PaperTypeUser
            PaperTypeOther
        End Enum


	End Class

End Namespace
