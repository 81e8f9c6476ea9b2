' Holds one setting's definition (type name, required flag, length and value bounds, allowed
' values and regex patterns) and fills it from two sources. SetElement reads an XML Schema
' element's minOccurs and the facets of its simple-type restriction, using getTypeName to follow
' inline base types down to a named type. SetItems overlays a ten-column string row, where only
' non-empty columns change anything. When SetItems runs after SetElement, it keeps the schema's
' type name unless the row says bytestring or utf83. Bounds stay as text, with empty meaning
' unset, so callers must parse them before comparing.
Option Strict On

Imports System.Xml.Schema
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define.Schema.Info.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define

Namespace Define.Objects.Defines.Parameter

    ''' <summary>パラメータ定義</summary>
    Public Class CDefineItem

#Region " Properties "
        ''' <summary>
        ''' Empty means no type is known yet; SetItems fills TypeName from its row only while it is
        ''' still empty or Nothing.
        ''' </summary>
        Private myTypeName As String = ""
        ''' <summary>データ型名称</summary>
        Public Property TypeName() As String
            Get
                Return myTypeName
            End Get
            Set(ByVal value As String)
                myTypeName = value
            End Set
        End Property

        ''' <summary>
        ''' Defaults to True; SetItems turns it off only when column 2 is "1".
        ''' </summary>
        Private myItemCheck As Boolean = True
        ''' <summary>項目チェック有無</summary>
        Public Property ItemCheck() As Boolean
            Get
                Return myItemCheck
            End Get
            Set(ByVal value As Boolean)
                myItemCheck = value
            End Set
        End Property

        Private myNecessary As Boolean = False
        ''' <summary>必須項目</summary>
        Public Property Necessary() As Boolean
            Get
                Return myNecessary
            End Get
            Set(ByVal value As Boolean)
                myNecessary = value
            End Set
        End Property

        ''' <summary>
        ''' Length and value bounds keep the schema's or row's text unparsed. Both SetElement and
        ''' SetItems skip empty inputs, so neither ever clears a bound that is already set.
        ''' </summary>
        Private myMinLength As String = ""
        ''' <summary>下限文字数</summary>
        Public Property MinLength() As String
            Get
                Return myMinLength
            End Get
            Set(ByVal value As String)
                myMinLength = value
            End Set
        End Property

        Private myMaxLength As String = ""
        ''' <summary>上限文字数</summary>
        Public Property MaxLength() As String
            Get
                Return myMaxLength
            End Get
            Set(ByVal value As String)
                myMaxLength = value
            End Set
        End Property

        Private myMin As String = ""
        ''' <summary>下限値</summary>
        Public Property Min() As String
            Get
                Return myMin
            End Get
            Set(ByVal value As String)
                myMin = value
            End Set
        End Property

        Private myMax As String = ""
        ''' <summary>上限値</summary>
        Public Property Max() As String
            Get
                Return myMax
            End Get
            Set(ByVal value As String)
                myMax = value
            End Set
        End Property

        ''' <summary>
        ''' EnumValue and FormatPattern start as empty lists. SetElement appends to the list it
        ''' finds, so calling it twice on one item doubles the entries, while SetItems replaces the
        ''' list outright.
        ''' </summary>
        Private myEnumValue As New ArrayList
        ''' <summary>定義値配列(テーブル定義用)</summary>
        Public Property EnumValue() As ArrayList
            Get
                Return myEnumValue
            End Get
            Set(ByVal value As ArrayList)
                myEnumValue = value
            End Set
        End Property

        Private myFormatCheckPattern As String = ""
        ''' <summary>書式チェック用正規表現パターン</summary>
        Public Property FormatCheckPattern() As String
            Get
                Return myFormatCheckPattern
            End Get
            Set(ByVal value As String)
                myFormatCheckPattern = value
            End Set
        End Property

        ''' <summary>
        ''' Holds whatever element SetElement was last given, even Nothing; Copy carries it over but
        ''' Equals ignores it.
        ''' </summary>
        Private myElement As New CElement
        ''' <summary>Element</summary>
        Public Property Element() As CElement
            Get
                Return myElement
            End Get
            Set(ByVal value As CElement)
                myElement = value
            End Set
        End Property

        Private myFormatPattern As New ArrayList
        ''' <summary>書式パターン</summary>
        Public Property FormatPattern() As ArrayList
            Get
                Return myFormatPattern
            End Get
            Set(ByVal value As ArrayList)
                myFormatPattern = value
            End Set
        End Property

#End Region

        ''' <summary>コピー</summary>
        ''' <returns>オブジェクト</returns>
        Public Function Copy() As CDefineItem
            ' The copy is shallow: EnumValue, FormatPattern and Element are the same objects, so
            ' adding to a copy's list also changes the original's list.
            Dim objTmp As New CDefineItem
            With objTmp
                .TypeName = TypeName
                .ItemCheck = ItemCheck
                .Necessary = Necessary
                .MinLength = MinLength
                .MaxLength = MaxLength
                .Min = Min
                .Max = Max
                .EnumValue = EnumValue
                .FormatCheckPattern = FormatCheckPattern
                .FormatPattern = FormatPattern
                .Element = Element
            End With

            Return objTmp
        End Function

        ''' <summary>等価比較処理</summary>
        ''' <param name="objInfo">比較対象の本オブジェクト</param>
        ''' <returns>True:等しい / False:異なる</returns>
        Public Overloads Function Equals(ByVal objInfo As CDefineItem) As Boolean
            ' objInfo must not be Nothing, since its members are read directly. EnumValue and
            ' FormatPattern are compared by reference because ArrayList does not override Equals.
            With objInfo
                If Not Me.TypeName.Equals(.TypeName) Then Return False
                If Not Me.ItemCheck.Equals(.ItemCheck) Then Return False
                If Not Me.Necessary.Equals(.Necessary) Then Return False
                If Not Me.MinLength.Equals(.MinLength) Then Return False
                If Not Me.MaxLength.Equals(.MaxLength) Then Return False
                If Not Me.Min.Equals(.Min) Then Return False
                If Not Me.Max.Equals(.Max) Then Return False
                If Not Me.EnumValue.Equals(.EnumValue) Then Return False
                If Not Me.FormatCheckPattern.Equals(.FormatCheckPattern) Then Return False
                If Not Me.FormatPattern.Equals(.FormatPattern) Then Return False
            End With
            ' For example, Copy followed by Equals returns True because the lists are shared. Two
            ' items built by separate SetElement calls from the same schema return False, since
            ' each has its own lists.
            Return True
        End Function

        ''' <summary>スキーマ定義情報設定</summary>
        ''' <param name="objElement">スキーマ定義Elementオブジェクト</param>
        Public Sub SetElement(ByVal objElement As CElement)
            ' The element is stored before the Nothing check, so passing Nothing clears Element
            ' and leaves every other property unchanged.
            Me.Element = objElement
            If objElement Is Nothing Then Exit Sub

            '必須項目
            If objElement.SchemaElement.MinOccursString = "0" Then
                ' A missing minOccurs attribute gives MinOccursString Nothing, which VB compares
                ' as "" and not "0", so the item becomes required. This matches the schema default
                ' of one occurrence.
                Me.Necessary = False
            Else
                Me.Necessary = True
            End If

            'データ型
            Dim objEnumValue As New ArrayList
            ' The DirectCast requires SchemaType to be an inline simple type or Nothing; an inline
            ' complex type throws InvalidCastException.
            Dim objSchemaSimpleType As XmlSchemaSimpleType = _
                DirectCast(objElement.SchemaElement.SchemaType, XmlSchemaSimpleType)
            If objSchemaSimpleType Is Nothing Then
                If Not (objElement.SchemaElement.SchemaTypeName Is Nothing) Then
                    ' With no inline type, only the referenced type's local name is taken, such as
                    ' "int" for type="xs:int", and no facets are read.
                    Me.TypeName = objElement.SchemaElement.SchemaTypeName.Name
                End If
            ElseIf Not (objSchemaSimpleType.Content Is Nothing) Then
                Dim objSchemaSimpleTypeRestriction As XmlSchemaSimpleTypeRestriction = _
                    DirectCast(objSchemaSimpleType.Content, XmlSchemaSimpleTypeRestriction)
                ' The type name comes from the deepest inline base restriction and not from this
                ' level, as getTypeName shows.
                Me.TypeName = getTypeName(objSchemaSimpleTypeRestriction)
                If Not objSchemaSimpleTypeRestriction Is Nothing Then
                    '直下のXmlSchemaFacet群
                    Dim oFacets As XmlSchemaObjectCollection = objSchemaSimpleTypeRestriction.Facets
                    Dim cnt As Integer
                    If Not (oFacets Is Nothing) Then
                        For cnt = 0 To oFacets.Count - 1
                            ' Facets are told apart by runtime class name. Other facet kinds, such
                            ' as totalDigits, are ignored, and a second facet of the same bound
                            ' kind overwrites the first.
                            Dim classType As String = oFacets(cnt).GetType().Name
                            If classType = "XmlSchemaMinInclusiveFacet" Then
                                Dim objFacet As XmlSchemaMinInclusiveFacet = DirectCast(oFacets(cnt), XmlSchemaMinInclusiveFacet)
                                '下限値
                                If objFacet.Value <> "" Then Me.Min = objFacet.Value
                            ElseIf classType = "XmlSchemaMaxInclusiveFacet" Then
                                Dim objFacet As XmlSchemaMaxInclusiveFacet = DirectCast(oFacets(cnt), XmlSchemaMaxInclusiveFacet)
                                '上限値
                                If objFacet.Value <> "" Then Me.Max = objFacet.Value
                            ElseIf classType = "XmlSchemaMinLengthFacet" Then
                                Dim objFacet As XmlSchemaMinLengthFacet = DirectCast(oFacets(cnt), XmlSchemaMinLengthFacet)
                                '下限文字数
                                If objFacet.Value <> "" Then Me.MinLength = objFacet.Value
                            ElseIf classType = "XmlSchemaMaxLengthFacet" Then
                                Dim objFacet As XmlSchemaMaxLengthFacet = DirectCast(oFacets(cnt), XmlSchemaMaxLengthFacet)
                                '上限文字数
                                If objFacet.Value <> "" Then Me.MaxLength = objFacet.Value
                            ElseIf classType = "XmlSchemaEnumerationFacet" Then
                                Dim objFacet As XmlSchemaEnumerationFacet = DirectCast(oFacets(cnt), XmlSchemaEnumerationFacet)
                                ' Each enumeration facet adds one entry after any already present,
                                ' so values "A", "B" and "C" add three entries in schema order.
                                If objFacet.Value <> "" Then Me.EnumValue.Add(objFacet.Value)
                            ElseIf classType = "XmlSchemaPatternFacet" Then
                                Dim objFacet As XmlSchemaPatternFacet = DirectCast(oFacets(cnt), XmlSchemaPatternFacet)
                                ' Every pattern facet is kept, so a value must be checked against
                                ' a list of patterns and not against one pattern.
                                If objFacet.Value <> "" Then Me.FormatPattern.Add(objFacet.Value)
                            End If
                        Next
                    End If
                End If

                '## 基底型を参照している場合
                If Not (objSchemaSimpleTypeRestriction.BaseType Is Nothing) Then
                    '参照元のFacet群を処理する。
                    Dim objReferSimpleType As XmlSchemaSimpleType = objSchemaSimpleTypeRestriction.BaseType
                    If Not (objReferSimpleType Is Nothing) Then
                        ' Only one inline base level is read, and only its length and pattern
                        ' facets; its range and enumeration facets are not merged. A base length
                        ' limit applies only where the element's own facets set none, while base
                        ' patterns are added to the element's own.
                        Dim objReferSchemaSimpleTypeRestriction As XmlSchemaSimpleTypeRestriction = _
                            DirectCast(objReferSimpleType.Content, XmlSchemaSimpleTypeRestriction)
                        If Not (objReferSchemaSimpleTypeRestriction Is Nothing) Then
                            Dim oReferFacets As XmlSchemaObjectCollection = objReferSchemaSimpleTypeRestriction.Facets
                            Dim cnt As Integer
                            For cnt = 0 To oReferFacets.Count - 1
                                Dim classType As String = oReferFacets(cnt).GetType().Name
                                If classType = "XmlSchemaMinLengthFacet" Then
                                    Dim objFacet As XmlSchemaMinLengthFacet = DirectCast(oReferFacets(cnt), XmlSchemaMinLengthFacet)
                                    '下限文字数
                                    If objFacet.Value <> "" AndAlso Me.MinLength = "" Then Me.MinLength = objFacet.Value
                                ElseIf classType = "XmlSchemaMaxLengthFacet" Then
                                    Dim objFacet As XmlSchemaMaxLengthFacet = DirectCast(oReferFacets(cnt), XmlSchemaMaxLengthFacet)
                                    '上限文字数
                                    If objFacet.Value <> "" AndAlso Me.MaxLength = "" Then Me.MaxLength = objFacet.Value
                                ElseIf classType = "XmlSchemaPatternFacet" Then
                                    Dim objFacet As XmlSchemaPatternFacet = DirectCast(oReferFacets(cnt), XmlSchemaPatternFacet)
                                    If objFacet.Value <> "" Then Me.FormatPattern.Add(objFacet.Value)
                                End If
                            Next
                        End If
                    End If
                End If
            End If
        End Sub

        ''' <summary>XmlSchemaSimpleType定義配下より、本項目の型名称を取得する。</summary>
        ''' <param name="objSchemaSimpleTypeRestriction">XmlSchemaSimpleTypeRestriction オブジェクト</param>
        ''' <remarks>保険ロジック：
        ''' 基底形定義を参照している場合、参照元より型名称を取得する。
        ''' </remarks>
        Private Function getTypeName(ByVal objSchemaSimpleTypeRestriction As XmlSchemaSimpleTypeRestriction) As String
            ' The recursion walks inline base types until a restriction has no inline base
            ' content. For example, an inline restriction of an inline restriction of xs:string
            ' returns "string".
            If Not (objSchemaSimpleTypeRestriction.BaseType Is Nothing) AndAlso _
               Not (objSchemaSimpleTypeRestriction.BaseType.Content Is Nothing) Then
                '単一階層であること。
                Return getTypeName(DirectCast(objSchemaSimpleTypeRestriction.BaseType.Content, XmlSchemaSimpleTypeRestriction))
            End If
            ' Only the local name is returned, with the namespace dropped, so "xs:string" and a
            ' custom "string" type look the same.
            Return objSchemaSimpleTypeRestriction.BaseTypeName.Name
        End Function

        ''' <summary>定義項目配列より部品化項目配列を設定する。</summary>
        ''' <param name="aryItems">定義項目配列
        ''' [0]:項目名
        ''' [1]:型タイプ名称
        ''' [2]:情報処理項目フラグ
        ''' [3]:必須項目フラグ
        ''' [4]:最小値（下限値／下限文字数）
        ''' [5]:最大値（上限値／上限文字数）
        ''' [6]:下限値
        ''' [7]:上限値
        ''' [8]:書式パターン（ex:^[1-4]$）
        ''' [9]:定義値
        ''' </param>
        Public Sub SetItems(ByVal aryItems As String())

            '型タイプ
            If aryItems(1).Equals("bytestring") Then
                ' These two type names always override a name already set, including one taken
                ' from the schema.
                Me.TypeName = "bytestring"
            ElseIf aryItems(1).Equals("utf83") Then
                Me.TypeName = "utf83"
            End If

            '値が未設定なら設定
            If Me.TypeName Is Nothing OrElse Me.TypeName.Length = 0 Then
                ' Any other name in column 1 is used only when no type is known yet. For example,
                ' schema "string" with row "int" stays "string"; an empty TypeName with row "int"
                ' becomes "int".
                If aryItems(1).Equals(String.Empty) = False Then
                    Me.TypeName = aryItems(1)
                End If
            End If

            '情報処理項目
            If aryItems(2) <> "" Then
                ' Column 2 "1" disables the item check, and any other non-empty value enables it.
                ' IIf returns Object, so CType is needed under Option Strict.
                Me.ItemCheck = CType(IIf(aryItems(2) = "1", False, True), Boolean)
            End If

            '必須項目
            If aryItems(3) <> "" Then
                ' Column 3 "1" makes the item required, and any other non-empty value makes it
                ' optional, overriding what SetElement derived from minOccurs.
                Me.Necessary = CType(IIf(aryItems(3) = "1", True, False), Boolean)
            End If

            '下限
            If aryItems(4) <> "" Then
                ' Columns 4 and 5 go into the length bounds, while columns 6 and 7 go into the
                ' value bounds.
                Me.MinLength = aryItems(4)
            End If

            '上限
            If aryItems(5) <> "" Then
                Me.MaxLength = aryItems(5)
            End If

            '下限値
            If aryItems(6) <> "" Then
                Me.Min = aryItems(6)
            End If

            '上限値
            If aryItems(7) <> "" Then
                Me.Max = aryItems(7)
            End If

            '書式パターン
            If aryItems(8) <> "" Then
                ' A new list holding only this pattern replaces the old one and drops any schema
                ' patterns. A Copy that shared the old list keeps the old patterns.
                Me.FormatPattern = New ArrayList
                Me.FormatPattern.Add(aryItems(8))
            End If

            '定義値
            If aryItems(9) <> "" Then
                Dim sEnumValue As String = aryItems(9)
                Dim aryEnumValue As String()
                Dim idx As Integer
                ' The values are split on commas without trimming, so "1, 2" gives "1" and " 2",
                ' and "a,,b" gives three entries, the middle one empty.
                aryEnumValue = sEnumValue.Split(","c)
                Me.EnumValue = New ArrayList
                For idx = 0 To aryEnumValue.GetUpperBound(0)
                    Me.EnumValue.Add(aryEnumValue(idx))
                Next
            End If
        End Sub

    End Class

End Namespace
