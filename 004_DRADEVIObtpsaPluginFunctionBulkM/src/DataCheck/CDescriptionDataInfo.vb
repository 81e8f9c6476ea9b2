' Loads a WSDL file and turns each embedded XML Schema into a tree of CElement and CComplexType
' wrappers that can be looked up by element name. For each schema, the constructor wraps the
' top-level elements and then attaches named complex types beneath the elements that reference
' them, recursing through xs:all and xs:sequence children. It then assigns named simple types to
' matching elements and links one level of base restriction. Several of these steps change the
' XmlSchema objects in place. SearchSehemas walks the finished trees depth first and returns what
' lies under the first match.
Imports System.Collections
Imports System.Web.Services
Imports System.Xml.Serialization
Imports System.Web.Services.Description
Imports System.Xml.Schema

Namespace DataCheck
''' <summary>
''' description&define情報クラス
''' </summary>
''' <remarks></remarks>
Public Class CDescriptionDataInfo
    ''' <summary>シリアライズフラグ</summary>
    Private mySerializ As Boolean
    ''' <summary>ServiceDescription型</summary>
    Private myServiceDescription As ServiceDescription
    ''' <summary>XmlSchema型</summary>
    Private mySchemas As ArrayList


    ''' <summary>
    ''' Serves as the constructor's loop counter over the description's schemas; after construction
    ''' it holds the schema count.
    ''' </summary>
    Private myNowSetIndex As Integer

    ''' <summary>展開中のXmlSchemaComplexType</summary>
    Private myExpandingTypes As ArrayList = New ArrayList

    ''' <summary>
    ''' サービス名取得
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ServiceName() As String
        Get
            ' Reads only the first service's name.
            Return Me.myServiceDescription.Services.Item(0).Name
        End Get
    End Property

    ''' <summary>
    ''' シリアライズフラグ取得
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property IsSerializ() As Boolean
        Get
            Return mySerializ
        End Get
    End Property

    ''' <summary>
    ''' CDescriptionDataInfo コンストラクタ
    ''' </summary>
    ''' <param name="strSearviceFileName"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal strSearviceFileName As String)

        mySchemas = New ArrayList
        '役務取得によりサービス情報取得
        Me.myServiceDescription = ServiceDescription.Read(strSearviceFileName)

        ' Each embedded schema becomes one CSchema whose Schemas list receives the element tree;
        ' adding the CSchema before filling it works because the list holds that same object.
        For myNowSetIndex = 0 To Me.myServiceDescription.Types.Schemas.Count - 1

            Dim objSchema As CSchema = New CSchema
            objSchema.SchemaElement = Me.myServiceDescription.Types.Schemas.Item(myNowSetIndex)
            mySchemas.Add(objSchema)
            setXMLSchemaOBjects(objSchema.Schemas, Me.myServiceDescription.Types.Schemas(myNowSetIndex).Items)

        Next
    End Sub

    ''' <summary>
    ''' XMLSchemaObjectsを取得し、XMLSchemaObjectにConver
    ''' </summary>
    ''' <param name="objSetSchema">XMLSchemaObjects格納先</param>
    ''' <param name="objXmlSchemaObjectCollection">取得対象を含むXmlSchemaObjectCollection</param>
    ''' <remarks></remarks>
    Private Sub setXMLSchemaOBjects(ByVal objSetSchema As ArrayList, ByVal objXmlSchemaObjectCollection As XmlSchemaObjectCollection)
        ' Elements are wrapped at once, but types are only collected, because complex and simple
        ' types are matched to elements after every top-level element exists.
        Dim objComplexType As ArrayList = New ArrayList
        Dim objSimpleType As ArrayList = New ArrayList

        Dim intCnt As Integer
        For intCnt = 0 To objXmlSchemaObjectCollection.Count - 1
            ' Only top-level element, complexType and simpleType items are handled; imports,
            ' groups, attributes and other items are skipped.
            Dim strTypeName As String = objXmlSchemaObjectCollection(intCnt).GetType().Name

            If strTypeName = "XmlSchemaElement" Then
                ' XmlSchemaElement

                'CElement取得
                setElement(objSetSchema, objXmlSchemaObjectCollection(intCnt))

            ElseIf strTypeName = "XmlSchemaComplexType" Then
                ' XmlSchemaComplexType 

                'XmlSchemaComplexType格納
                objComplexType.Add(objXmlSchemaObjectCollection(intCnt))

            ElseIf strTypeName = "XmlSchemaSimpleType" Then
                ' XmlSchemaSimpleType 

                'XmlSchemaSimpleType格納
                objSimpleType.Add(objXmlSchemaObjectCollection(intCnt))
            End If
        Next


        ' --------------------------------------------------------------
        ' TLOG.14 の case  
        ' 要素がComplexTypeのNameであり、そのComplexTypeのContentModelのContentが
        ' XmlSchemaComplexContentExtensionである場合の処理
        ' --------------------------------------------------------------
        If objComplexType IsNot Nothing = True Then
            Dim intCnt1 As Integer
            For intCnt1 = 0 To objComplexType.Count - 1
                Dim objXmlSchemaComplexType As XmlSchemaComplexType
                ' The upper bound of this For loop is evaluated once, so complex types appended at
                ' step ④ are not scanned in this pass, though setComplexType later sees them.
                objXmlSchemaComplexType = CType(objComplexType(intCnt1), XmlSchemaComplexType)
                If objXmlSchemaComplexType.Particle IsNot Nothing Then
                    Dim strTypeName As String = objXmlSchemaComplexType.Particle.GetType().Name
                    ' Only types whose particle is xs:all are examined here; child elements under
                    ' xs:sequence with extension types are left as they are.
                    If strTypeName = "XmlSchemaAll" Then
                        Dim objXmlSchemaALL As XmlSchemaAll
                        objXmlSchemaALL = objXmlSchemaComplexType.Particle
                        Dim intCnt2 As Integer
                        For intCnt2 = 0 To objXmlSchemaALL.Items.Count - 1
                            If objXmlSchemaALL.Items.Item(intCnt2).GetType().Name = "XmlSchemaElement" Then
                                Dim objXmlSchemaElement As XmlSchemaElement
                                objXmlSchemaElement = objXmlSchemaALL.Items.Item(intCnt2)
                                ' Targets a child element declared with an inline complexType that
                                ' extends a named base through complexContent.
                                If objXmlSchemaElement.SchemaType IsNot Nothing = True _
                                AndAlso objXmlSchemaElement.SchemaType.GetType().Name = "XmlSchemaComplexType" Then

                                    Dim objXmlSchemaTypeComplex As XmlSchemaComplexType
                                    objXmlSchemaTypeComplex = CType(objXmlSchemaElement.SchemaType, XmlSchemaComplexType)

                                    If objXmlSchemaTypeComplex.ContentModel IsNot Nothing = True _
                                    AndAlso objXmlSchemaTypeComplex.ContentModel.Content IsNot Nothing = True _
                                    AndAlso objXmlSchemaTypeComplex.ContentModel.Content.GetType().Name = "XmlSchemaComplexContentExtension" Then
                                        Dim objXmlSchemaContentExtension As XmlSchemaComplexContentExtension
                                        objXmlSchemaContentExtension = CType(objXmlSchemaTypeComplex.ContentModel.Content, XmlSchemaComplexContentExtension)

                                        '------------------------    START   --------------------------------
                                        ' SchemaTypeNameがObjectであってSchemaTypeにschema定義がある場合に
                                        ' 不具合を起こすため下記変更を行った。
                                        '------------------------------------------------------------------------------
                                        ' ①XmlSchemaElementのSchemaTypeNameプロパティにXmlSchemaComplexContentExtensionの
                                        ' ‘BaseTypeNameプロパティをセットする
                                        '------------------------------------------------------------------------------
                                        objXmlSchemaElement.SchemaTypeName = objXmlSchemaContentExtension.BaseTypeName

                                        ' ②XmlSchemaComplexContentExtensionのプロパティ全てをnothingにする。
                                        '------------------------------------------------------------------------------
                                        objXmlSchemaTypeComplex.ContentModel = Nothing

                                        ' ③ComplexTypeのNameプロパティにXmlSchemaElementのNameプロパティをセットする
                                        ' ComplexTypeでない場合はSchemaでComplexTypeを検索できないため
                                        '------------------------------------------------------------------------------
                                        Dim objComplex As XmlSchemaComplexType = CType(objXmlSchemaElement.SchemaType, XmlSchemaComplexType)
                                        ' Example: for an element Info whose inline complexType
                                        ' extends tns:Base, Info ends up typed tns:Base with no
                                        ' inline type, and the former inline type, now named
                                        ' "Info", joins the complex type list. Setting
                                        ' ContentModel to Nothing drops any particles the
                                        ' extension added, and all of this changes the
                                        ' ServiceDescription's own objects.
                                        objComplex.Name = objXmlSchemaElement.Name
                                        '------------------------------------------------------------------------------

                                        ' ④ComplexType配列にXmlSchemaElementのSchemaTypeをセットする
                                        '------------------------------------------------------------------------------
                                        objComplexType.Add(objXmlSchemaElement.SchemaType)

                                        '------------------------------------------------------------------------------
                                        ' ⑤XmlSchemaElementのSchemaTypeプロパティをnothingにする
                                        '------------------------------------------------------------------------------
                                        objXmlSchemaElement.SchemaType = Nothing
                                        '------------------------------------------------------------------------------

                                    End If
                                End If
                            End If
                        Next
                    End If
                End If
            Next
        End If
        ' --------------------------------------------------------------


        'ComplexType方のSet
        If objSetSchema Is Nothing = False And objComplexType Is Nothing = False Then
            ' Complex types are attached first so that setSimpleType, which walks the whole tree,
            ' also reaches elements nested inside complex types.
            setComplexType(objSetSchema, objComplexType)
        End If

        'SimpleType方のSet
        If objSetSchema Is Nothing = False And objSimpleType Is Nothing = False Then
            setSimpleType(objSetSchema, objSimpleType)
        End If
    End Sub

    ''' <summary>
    ''' CElement格納処理
    ''' </summary>
    ''' <param name="objSetSchema">CElement格納先</param>
    ''' <param name="objXmlSchemaElement">格納対象CElement</param>
    ''' <remarks></remarks>
    Private Sub setElement(ByVal objSetSchema As ArrayList, ByVal objXmlSchemaElement As XmlSchemaElement)
        ' Every item passed in must be an XmlSchemaElement. Other particles fail the conversion
        ' with an exception, so callers pass elements only.
        Dim objElemnt As CElement = New CElement
        ' The wrapper holds the schema element itself, not a copy, so later changes by
        ' setSimpleType show through every wrapper of the same declaration.
        objElemnt.SchemaElement = objXmlSchemaElement
        objSetSchema.Add(objElemnt)
    End Sub


    ''' <summary>
    ''' ComplexType格納処理
    ''' </summary>
    ''' <param name="objSetSchema">CComplexType格納先</param>
    ''' <param name="objComplexTypes">格納対象XmlSchemaComplexType列</param>
    ''' <remarks></remarks>
    Private Sub setComplexType(ByVal objSetSchema As ArrayList, ByVal objComplexTypes As ArrayList)
        Dim intCnt1 As Integer

        ' Types are matched to elements by local name only. Each match adds a new CComplexType
        ' wrapper with fresh CElement children, so a type used by several elements is expanded
        ' once per use. Only xs:all and xs:sequence produce children. A type that is already
        ' being expanded on the current path is not expanded again.
        For intCnt1 = 0 To objSetSchema.Count - 1
            ' Entries reaching here were added by setElement, so the cast to CElement holds for
            ' the lists built in this class.
            Dim objCElement As CElement = objSetSchema(intCnt1)
            Dim intCnt2 As Integer
            For intCnt2 = 0 To objComplexTypes.Count - 1
                If objComplexTypes(intCnt2).GetType().Name = "XmlSchemaComplexType" Then
                    Dim objXmlSchemaComplexType As XmlSchemaComplexType = objComplexTypes(intCnt2)
                    ' Example: both "tns:Info" and "other:Info" match a complex type named "Info".
                    If objCElement.SchemaElement.SchemaTypeName.Name = objXmlSchemaComplexType.Name Then

                        Dim objCComplexType As CComplexType = New CComplexType
                        objCComplexType.SchemaComplexType = objXmlSchemaComplexType
                        ' The CComplexType goes into the element's Schemas list, and the type's
                        ' child elements are added to the CComplexType's own Schemas list below.
                        objCElement.Schemas.Add(objCComplexType)
                        If objXmlSchemaComplexType.Particle IsNot Nothing = True Then
                            Dim strParticleName As String = objXmlSchemaComplexType.Particle.GetType().Name

                            If strParticleName = "XmlSchemaAll" Then
                                Dim objXmlSchemaAll As XmlSchemaAll = objXmlSchemaComplexType.Particle
                                Dim intCnt3 As Integer
                                For intCnt3 = 0 To objXmlSchemaAll.Items.Count - 1
                                    setElement(objCComplexType.Schemas, objXmlSchemaAll.Items(intCnt3))
                                Next
                            ElseIf strParticleName = "XmlSchemaSequence" Then
                                Dim objXmlSchemaSequence As XmlSchemaSequence = objXmlSchemaComplexType.Particle
                                Dim intCnt3 As Integer
                                For intCnt3 = 0 To objXmlSchemaSequence.Items.Count - 1
                                    ' Sequence items that are not elements, such as nested choices
                                    ' or any, are skipped, whereas the xs:all branch passes every
                                    ' item straight to setElement.
                                    If TypeOf objXmlSchemaSequence.Items(intCnt3) Is XmlSchemaElement Then
                                        setElement(objCComplexType.Schemas, objXmlSchemaSequence.Items(intCnt3))
                                    End If
                                Next
                            End If


                            ' Example: type Node has a child element of type Node. Expanding a
                            ' Node element adds Node to myExpandingTypes and recurses; the child
                            ' matches Node again and gets its own wrapper and children, but
                            ' Contains now finds Node, so recursion stops one nested level down.
                            If objCComplexType.Schemas IsNot Nothing AndAlso objCComplexType.Schemas.Count > 0 _
                            AndAlso Not myExpandingTypes.Contains(objXmlSchemaComplexType) Then
                                myExpandingTypes.Add(objXmlSchemaComplexType)
                                setComplexType(objCComplexType.Schemas, objComplexTypes)
                                ' Removing the type after the call keeps the guard to the current
                                ' path, so a sibling elsewhere that uses the same type is still
                                ' expanded.
                                myExpandingTypes.Remove(objXmlSchemaComplexType)
                            End If
                        End If
                    End If
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' SimpleType格納処理
    ''' </summary>
    ''' <param name="objSetSchema">CSimpleType格納先</param>
    ''' <param name="objSimpleTypes">格納対象のXmlSchemaSimpleType配列</param>
    ''' <remarks></remarks>
    Private Sub setSimpleType(ByVal objSetSchema As ArrayList, ByVal objSimpleTypes As ArrayList)
        Dim intCnt1 As Integer
        ' Walks the whole wrapper tree: each CElement is resolved and its children are then
        ' visited, while a CComplexType is only descended into.
        For intCnt1 = 0 To objSetSchema.Count - 1
            Dim strTypeName As String
            strTypeName = objSetSchema(intCnt1).GetType().Name
            If strTypeName = "CElement" Then
                Dim objCElement As CElement = objSetSchema(intCnt1)
                Dim intCnt2 As Integer

                For intCnt2 = 0 To objSimpleTypes.Count - 1
                    If objSimpleTypes(intCnt2).GetType().Name = "XmlSchemaSimpleType" Then
                        Dim objXmlSchemaSimpleType As XmlSchemaSimpleType = objSimpleTypes(intCnt2)
                        ' A match makes the top-level simpleType the element's inline SchemaType,
                        ' which CDefineItem.SetElement later reads its facets from.
                        If objCElement.SchemaElement.SchemaTypeName.Name = objXmlSchemaSimpleType.Name Then

                            If (objCElement.SchemaElement.SchemaType IsNot Nothing) _
                                       AndAlso (objCElement.SchemaElement.SchemaType.Name <> objXmlSchemaSimpleType.Name) Then
                                ' On a conflicting inline type the code shows a message box
                                ' reading "Error" and still makes the assignment below.
                                MessageBox.Show("Error")
                            End If
                            objCElement.SchemaElement.SchemaType = objXmlSchemaSimpleType

                        End If

                        ' This test runs for every simple type in the list, not only the matching
                        ' one. So for an element typed by name, its base is linked only if the
                        ' base is visited after the element's type was set: with list order Code,
                        ' Base, where Code restricts Base, Base becomes Code's BaseType, but with
                        ' order Base, Code it does not.
                        If (objCElement.SchemaElement.SchemaType IsNot Nothing) _
                                AndAlso (objCElement.SchemaElement.SchemaType.GetType().Name = "XmlSchemaSimpleType") Then

                            Dim objChildSimpleType As XmlSchemaSimpleType = objCElement.SchemaElement.SchemaType
                            If (objChildSimpleType IsNot Nothing) _
                                                AndAlso (objChildSimpleType.Content.GetType().Name = "XmlSchemaSimpleTypeRestriction") Then

                                Dim objSimpleTypeRestrict As XmlSchemaSimpleTypeRestriction = objChildSimpleType.Content

                                If (objSimpleTypeRestrict IsNot Nothing) _
                                    AndAlso (objSimpleTypeRestrict.BaseTypeName.Name = objXmlSchemaSimpleType.Name) Then
                                    ' Setting BaseType changes the shared simpleType object, so
                                    ' every element using it sees the link; only this one level is
                                    ' linked, and CDefineItem also reads one level.
                                    objSimpleTypeRestrict.BaseType = objXmlSchemaSimpleType
                                End If
                            End If
                        End If
                    End If
                Next

                ' Recursing into the element's children reaches the elements inside its attached
                ' complex types.
                setSimpleType(objCElement.Schemas, objSimpleTypes)

            ElseIf strTypeName = "CComplexType" Then
                setSimpleType(CType(objSetSchema(intCnt1), CComplexType).Schemas, objSimpleTypes)
            End If
        Next
    End Sub

    ''' <summary>
    ''' キーにヒットするスキーマ情報を返す
    ''' </summary>
    ''' <param name="strElementName">キー</param>
    ''' <returns>スキーマ情報</returns>
    ''' <remarks></remarks>
    Friend Function SearchSehemas(ByVal strElementName As String) As ArrayList
        Dim objhit As Object

        ' Schemas are searched in the order they were read, and the first schema with a hit
        ' decides the result.
        For intCnt As Integer = 0 To Me.mySchemas.Count - 1
            '変換対象の要素名での検索
            objhit = searchSchema(CType(Me.mySchemas(intCnt), CSchema).Schemas, strElementName, True)
            If objhit Is Nothing = False Then
                Dim strTypeNam As String = objhit.GetType().Name
                If strTypeNam = "CElement" Then
                    ' An element with no attached complex type comes back alone in a new list, so
                    ' callers get a list of wrappers in both cases; a leaf element gives a list
                    ' holding its CElement, while an element with a complex type gives its
                    ' CComplexType wrappers.
                    If CType(objhit, CElement).Schemas.Count = 0 Then
                        Dim objResult As ArrayList = New ArrayList
                        objResult.Add(objhit)
                        Return objResult
                    End If
                    ' This returns the element's own Schemas list, not a copy, so changing it
                    ' changes the stored tree.
                    Return CType(objhit, CElement).Schemas
                ElseIf strTypeNam = "CComplexType" Then
                    Return CType(objhit, CComplexType).Schemas
                End If
            End If
        Next
        'MoreInfo()でパースしているため実際にはありえない。
        Return Nothing
    End Function

    ''' <summary>
    ''' SchemaElement,SchemaComplexType再帰検索処理
    ''' </summary>
    ''' <param name="objSchema">検索対象SchemaElement,SchemaComplexType配列</param>
    ''' <param name="strSearchValue">検索文字列</param>
    ''' <param name="blnElementName">ElementNameで検索する場合はTrue。デフォルトはFalse。</param>
    ''' <returns>ヒットするSchemaElement or SchemaComplexType or Nothing</returns>
    ''' <remarks></remarks>
    Private Function searchSchema(ByVal objSchema As ArrayList, ByVal strSearchValue As String, Optional ByVal blnElementName As Boolean = False) As Object
        Dim intCnt As Integer

        ' The search is depth first in list order: each entry is tested before its descendants,
        ' and the first match anywhere wins.
        For intCnt = 0 To objSchema.Count - 1
            Dim strTypeName As String = objSchema(intCnt).GetType().Name
            If strTypeName = "CElement" Then
                Dim objCElement As CElement = objSchema(intCnt)
                ' With the flag set, elements match on their declared name; otherwise they match
                ' on the local name of their type.
                If blnElementName = True Then
                    If objCElement.SchemaElement.Name = strSearchValue Then
                        Return objSchema(intCnt)
                    End If
                Else
                    If objCElement.SchemaElement.SchemaTypeName.Name = strSearchValue Then
                        'XmlSchemaElement.XmlSchemaTypeNameにヒットする場合
                        Return objSchema(intCnt)
                    End If
                End If

                ' Recursion ends because the expansion guard in setComplexType keeps the tree
                ' finite.
                Dim objValue As Object = searchSchema(objCElement.Schemas, strSearchValue, blnElementName)
                If objValue Is Nothing = False Then
                    Return objValue
                End If
            ElseIf strTypeName = "CComplexType" Then
                Dim objCComplexType As CComplexType = objSchema(intCnt)
                ' Complex types are matched by type name in both modes, whatever the flag says.
                If objCComplexType.SchemaComplexType.Name = strSearchValue Then
                    Return objSchema(intCnt)
                End If

                Dim objValue As Object = searchSchema(objCComplexType.Schemas, strSearchValue, blnElementName)
                If objValue Is Nothing = False Then
                    Return objValue
                End If
            End If
        Next
        Return Nothing
    End Function

End Class
End Namespace
