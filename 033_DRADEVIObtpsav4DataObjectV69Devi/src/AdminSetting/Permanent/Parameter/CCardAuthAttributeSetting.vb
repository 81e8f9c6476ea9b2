' Gathers one attribute-data object for each of eight card kinds into a single serializable
' setting. Every field is created when the instance is constructed, so none is Nothing until a
' setter stores Nothing. Copy hands each child to its own Copy, and Equals hands each child to its
' own Equals, so both are exactly as deep as those child methods. Adding a card kind means adding
' a field, a property, a Copy line and an Equals line together.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Base.XMLSerialize

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' With no XmlType attribute, the serializer uses the class name as the type name.
    ''' </summary>
    Public Class CCardAuthAttributeSetting
        '''<summary>
        ''' SSFCで持つ情報の属性データ
        '''</summary>
        Private mySsfc As New CSsfc
        '''<summary>
        ''' LEGICPIDに持つ情報の属性データ
        '''</summary>
        Private myLegicPid As New CLegicPid
        '''<summary>
        ''' MIFAREPIDに持つ情報の属性データ
        '''</summary>
        Private myMifarePid As New CMifarePid
        '''<summary>
        ''' HIDICLASSに持つ情報の属性データ
        '''</summary>
        Private myHidIClass As New CHidIClass
        '''<summary>
        ''' FelicaPrivateに持つ情報の属性データ
        '''</summary>
        Private myFelicaPrivate As New CFelicaPrivate

        '''<summary>
        ''' SSFCで持つ情報の属性データ
        '''</summary>
        Public Property Ssfc() As CSsfc
            Get
                Return mySsfc
            End Get
            Set(ByVal value As CSsfc)
                mySsfc = value
            End Set
        End Property

        '''<summary>
        '''LEGICPIDに持つ情報の属性データ
        '''</summary>
        Public Property LegicPid() As CLegicPid
            Get
                Return myLegicPid
            End Get
            Set(ByVal value As CLegicPid)
                myLegicPid = value
            End Set
        End Property

        '''<summary>
        '''MIFAREPIDに持つ情報の属性データ
        '''</summary>
        Public Property MifarePid() As CMifarePid
            Get
                Return myMifarePid
            End Get
            Set(ByVal value As CMifarePid)
                myMifarePid = value
            End Set
        End Property

        '''<summary>
        ''' HIDICLASSに持つ情報の属性データ
        '''</summary>
        Public Property HidIClass() As CHidIClass
            Get
                Return myHidIClass
            End Get
            Set(ByVal value As CHidIClass)
                myHidIClass = value
            End Set
        End Property

        '''<summary>
        ''' FelicaPrivateに持つ情報の属性データ
        '''</summary>
        Public Property FelicaPrivate() As CFelicaPrivate
            Get
                Return myFelicaPrivate
            End Get
            Set(ByVal value As CFelicaPrivate)
                myFelicaPrivate = value
            End Set
        End Property

        ''' <summary>
        ''' These three are initialized in the same way as the first five, so Copy and Equals can
        ''' call into them on a fresh instance without a null check.
        ''' </summary>
        Private myMiFareE As New CMiFareE
        Private myHidIClassE As New CHidIClassE
        Private myHidIClassSeos As New CHidiClassSeos

        Public Property MiFareE() As CMiFareE
            Get
                Return Me.myMiFareE
            End Get
            Set(ByVal value As CMiFareE)
                Me.myMiFareE = value
            End Set
        End Property

        Public Property HidIClassE() As CHidIClassE
            Get
                Return Me.myHidIClassE
            End Get
            Set(ByVal value As CHidIClassE)
                Me.myHidIClassE = value
            End Set
        End Property

        ''' <summary>
        ''' The property name, which differs in case from its field, is the one XmlSerializer writes
        ''' as the element name.
        ''' </summary>
        Public Property HidiClassSeos() As CHidiClassSeos
            Get
                Return Me.myHidIClassSeos
            End Get
            Set(ByVal value As CHidiClassSeos)
                Me.myHidIClassSeos = value
            End Set
        End Property

        '''<summary>
        ''' CardAuthAttributeSettingのコピー機能
        '''</summary>
        Public Function Copy() As CCardAuthAttributeSetting
            ' Each child goes through its own Copy, so none of the eight references is shared by
            ' plain assignment. A child that has been set to Nothing makes this method throw.
            Dim objCardAuthAttributeSetting As New CCardAuthAttributeSetting
            With objCardAuthAttributeSetting
                .Ssfc = Ssfc.Copy
                .LegicPid = LegicPid.Copy
                .MifarePid = MifarePid.Copy
                .HidIClass = HidIClass.Copy
                .FelicaPrivate = FelicaPrivate.Copy
                .MiFareE = MiFareE.Copy
                .HidIClassE = HidIClassE.Copy
                .HidiClassSeos = HidiClassSeos.Copy
            End With
            Return objCardAuthAttributeSetting
        End Function
        '''<summary>
        ''' CardAuthAttributeSettingの比較機能
        '''</summary>
        Public Overloads Function Equals(ByVal objInfo As CCardAuthAttributeSetting) As Boolean

            ' The children are compared in the same order Copy uses, and the first unequal one
            ' returns False. objInfo and every child on this side must be non-Nothing, and each
            ' child decides equality through its own Equals.
            With objInfo
                If Me.Ssfc.Equals(.Ssfc) = False Then
                    Return False
                End If
                If Me.LegicPid.Equals(.LegicPid) = False Then
                    Return False
                End If
                If Me.MifarePid.Equals(.MifarePid) = False Then
                    Return False
                End If
                If Me.HidIClass.Equals(.HidIClass) = False Then
                    Return False
                End If
                If Me.FelicaPrivate.Equals(.FelicaPrivate) = False Then
                    Return False
                End If
                If Me.MiFareE.Equals(.MiFareE) = False Then
                    Return False
                End If
                If Me.HidIClassE.Equals(.HidIClassE) = False Then
                    Return False
                End If
                If Me.HidiClassSeos.Equals(.HidiClassSeos) = False Then
                    Return False
                End If
            End With
            ' True only when all eight child comparisons held.
            Return True
        End Function


    End Class

End Namespace
