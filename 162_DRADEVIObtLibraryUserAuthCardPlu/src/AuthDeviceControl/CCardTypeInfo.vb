' Describes one card kind as a pair of an ECardType value and a display string, and defines the
' ECardType numbering that the device-control code uses to name card kinds. Both values are plain
' settable properties with no checks, so whatever value a caller assigns is kept as given. The
' named built-in kinds take 0 through 12 in declaration order (None 0, Felica 1, up to Android
' 12), and a separate block from 100 to 255 is reserved for kinds that loadable plugins supply.
' Card entries built from a plugin manifest carry one of these objects in their CardTypeInfo
' property.
Imports System.Collections.Generic

Namespace AuthDeviceControl

    ''' <summary>
    ''' CardInfoクラスの基本クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCardTypeInfo
        ''' <summary>
        ''' Starts as None (0), so an object whose type was never assigned reads as no card kind
        ''' rather than as Felica.
        ''' </summary>
        Private m_CardType As ECardType = ECardType.None        'カードタイプ毎の情報
        ''' <summary>
        ''' Backs DisplayCardName; it starts as an empty string rather than Nothing, so reading the
        ''' property before any assignment gives "" unless a caller stores Nothing explicitly.
        ''' </summary>
        Private m_DisplayCardType As String = ""                'カードタイプ毎の情報

        ''' <summary>
        ''' Card属性
        ''' </summary>
        ''' <remarks></remarks>
        Public Property CardType() As ECardType
            Set(ByVal value As ECardType)
                ' Stored without a range check, so an integer cast to ECardType that matches no
                ' named member, such as 50, is kept as is.
                m_CardType = value
            End Set
            Get
                Return m_CardType
            End Get
        End Property

        ''' <summary>
        ''' Card属性
        ''' </summary>
        ''' <remarks></remarks>
        Public Property DisplayCardName() As String
            Set(ByVal value As String)
                ' The manifest loader fills this from the card element's displaycardtype
                ' attribute; when that attribute is absent, XmlTextReader.GetAttribute returns
                ' Nothing and Nothing is stored.
                m_DisplayCardType = value
            End Set
            Get
                Return m_DisplayCardType
            End Get
        End Property

        ''' <summary>
        ''' Card種類
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum ECardType As Integer
            'MODIFY
            'Modification List No.1
            '<summary>Card種類が定義されていない状態</summary>
            None = 0
            '<summary>Card種類：felica</summary>
            Felica
            '<summary>Card種類：MIFARE</summary>
            Mifare
            '<summary>Card種類：HID</summary>
            Hid
            '<summary>Card種類：PID（MIFARE）</summary>
            MifarePid
            '<summary>Card種類：PID（LEGIC）</summary>
            LegicPid
            '<summary>Card種類：SSFC</summary>
            Ssfc
            '<summary>Card種類：campus（FCF General）</summary>
            FcfGeneral
            '<summary>Card種類：campus（FCF Campus）</summary>
            FcfCampus
            '<summary>Card種類：HID iClass</summary>
            HidIClass
            '<summary>Card種類：felica over system</summary>
            FelicaPrivate
            '<summary>Card種類：Multiple</summary>
            Multiple
            ' Android card type
            Android
            'END MODIFY
            'START ADD : FEIC_CMN2-1100-001 Loadable modules cration
            ExtraCardType_100 = 100
            ''' <summary>
            ''' Each member after ExtraCardType_100 takes the previous value plus one, so this one
            ''' is 101; inserting or deleting a line anywhere in this block shifts the integer
            ''' behind every later name.
            ''' </summary>
            ExtraCardType_101
            ExtraCardType_102
            ExtraCardType_103
            ExtraCardType_104
            ExtraCardType_105
            ExtraCardType_106
            ExtraCardType_107
            ExtraCardType_108
            ExtraCardType_109
            ExtraCardType_110
            ExtraCardType_111
            ExtraCardType_112
            ExtraCardType_113
            ExtraCardType_114
            ExtraCardType_115
            ExtraCardType_116
            ExtraCardType_117
            ExtraCardType_118
            ExtraCardType_119
            ExtraCardType_120
            ExtraCardType_121
            ExtraCardType_122
            ExtraCardType_123
            ExtraCardType_124
            ExtraCardType_125
            ExtraCardType_126
            ExtraCardType_127
            ExtraCardType_128
            ExtraCardType_129
            ExtraCardType_130
            ExtraCardType_131
            ExtraCardType_132
            ExtraCardType_133
            ExtraCardType_134
            ExtraCardType_135
            ExtraCardType_136
            ExtraCardType_137
            ExtraCardType_138
            ExtraCardType_139
            ExtraCardType_140
            ExtraCardType_141
            ExtraCardType_142
            ExtraCardType_143
            ExtraCardType_144
            ExtraCardType_145
            ExtraCardType_146
            ExtraCardType_147
            ExtraCardType_148
            ExtraCardType_149
            ExtraCardType_150
            ExtraCardType_151
            ExtraCardType_152
            ExtraCardType_153
            ExtraCardType_154
            ExtraCardType_155
            ExtraCardType_156
            ExtraCardType_157
            ExtraCardType_158
            ExtraCardType_159
            ExtraCardType_160
            ExtraCardType_161
            ExtraCardType_162
            ExtraCardType_163
            ExtraCardType_164
            ExtraCardType_165
            ExtraCardType_166
            ExtraCardType_167
            ExtraCardType_168
            ExtraCardType_169
            ExtraCardType_170
            ExtraCardType_171
            ExtraCardType_172
            ExtraCardType_173
            ExtraCardType_174
            ExtraCardType_175
            ExtraCardType_176
            ExtraCardType_177
            ExtraCardType_178
            ExtraCardType_179
            ExtraCardType_180
            ExtraCardType_181
            ExtraCardType_182
            ExtraCardType_183
            ExtraCardType_184
            ExtraCardType_185
            ExtraCardType_186
            ExtraCardType_187
            ExtraCardType_188
            ExtraCardType_189
            ExtraCardType_190
            ExtraCardType_191
            ExtraCardType_192
            ExtraCardType_193
            ExtraCardType_194
            ExtraCardType_195
            ExtraCardType_196
            ExtraCardType_197
            ExtraCardType_198
            ExtraCardType_199
            ExtraCardType_200
            ExtraCardType_201
            ExtraCardType_202
            ExtraCardType_203
            ExtraCardType_204
            ExtraCardType_205
            ExtraCardType_206
            ExtraCardType_207
            ExtraCardType_208
            ExtraCardType_209
            ExtraCardType_210
            ExtraCardType_211
            ExtraCardType_212
            ExtraCardType_213
            ExtraCardType_214
            ExtraCardType_215
            ExtraCardType_216
            ExtraCardType_217
            ExtraCardType_218
            ExtraCardType_219
            ExtraCardType_220
            ExtraCardType_221
            ExtraCardType_222
            ExtraCardType_223
            ExtraCardType_224
            ExtraCardType_225
            ExtraCardType_226
            ExtraCardType_227
            ExtraCardType_228
            ExtraCardType_229
            ExtraCardType_230
            ExtraCardType_231
            ExtraCardType_232
            ExtraCardType_233
            ExtraCardType_234
            ExtraCardType_235
            ExtraCardType_236
            ExtraCardType_237
            ExtraCardType_238
            ExtraCardType_239
            ExtraCardType_240
            ExtraCardType_241
            ExtraCardType_242
            ExtraCardType_243
            ExtraCardType_244
            ExtraCardType_245
            ExtraCardType_246
            ExtraCardType_247
            ExtraCardType_248
            ExtraCardType_249
            ExtraCardType_250
            ExtraCardType_251
            ExtraCardType_252
            ExtraCardType_253
            ExtraCardType_254
            ''' <summary>
            ''' The block ends at 255, giving 156 plugin members from 100 to 255; the integers 13 to
            ''' 99 have no name, yet a variable of this type can still hold them.
            ''' </summary>
            ExtraCardType_255
        End Enum

    End Class
End Namespace
