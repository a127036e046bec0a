Imports VBLibrary

''' <summary>
''' Counterparty block of 11 fixed-width fields. The widths add up to 245 positions:
''' 2+2+10+15+10+10+18+50+10+68+50. Changing any width moves the start of every field after it.
''' </summary>
Friend Structure TD_MovFinanceiro_CST0104_ContraPartida
    Implements System.ICloneable

    ''' <summary>
    ''' Dim inside a Structure declares a Public member, so code outside the structure can read
    ''' and write these fields directly.
    ''' </summary>
    Dim C001 As VB6FixedString ' Alpha * 2
    Dim C002 As VB6FixedString ' Alpha * 2
    Dim C003 As VB6FixedString ' Alpha * 10
    Dim C004 As VB6FixedString ' Alpha * 15
    Dim C005 As VB6FixedString ' Alpha * 10
    Dim C006 As VB6FixedString ' Alpha * 10
    Dim C007 As VB6FixedString ' Alpha * 18
    Dim C008 As VB6FixedString ' Alpha * 50
    Dim C009 As VB6FixedString ' Alpha * 10
    Dim C010 As VB6FixedString ' Alpha * 68
    Dim C011 As VB6FixedString ' Alpha * 50

    ''' <summary>
    ''' A VB.NET structure cannot declare a parameterless Sub New, so this Boolean exists only
    ''' to give the structure a constructor. Its value is never read. A default-constructed
    ''' instance skips InitializeUDT and leaves every field unsized.
    ''' </summary>
    Public Sub New(ByVal dummyArg As Boolean)
        Call InitializeUDT()
    End Sub

    ''' <summary>
    ''' Each width here must match the width in that field's declaration comment. Calling this
    ''' again on a filled instance replaces every field with a new one, so all earlier content
    ''' is dropped.
    ''' </summary>
    Public Sub InitializeUDT()
        C001 = New VB6FixedString(2)
        C002 = New VB6FixedString(2)
        C003 = New VB6FixedString(10)
        C004 = New VB6FixedString(15)
        C005 = New VB6FixedString(10)
        C006 = New VB6FixedString(10)
        C007 = New VB6FixedString(18)
        C008 = New VB6FixedString(50)
        C009 = New VB6FixedString(10)
        C010 = New VB6FixedString(68)
        C011 = New VB6FixedString(50)
    End Sub

    ''' <summary>
    ''' Assigning Me copies every field as it stands. Each field is then reassigned from its own
    ''' Clone, so the copy gets its own field objects. A field added to the structure but left
    ''' off this list keeps the value copied from Me.
    ''' </summary>
    Public Function Clone() As TD_MovFinanceiro_CST0104_ContraPartida
        Clone = Me
        Clone.C001 = C001.Clone
        Clone.C002 = C002.Clone
        Clone.C003 = C003.Clone
        Clone.C004 = C004.Clone
        Clone.C005 = C005.Clone
        Clone.C006 = C006.Clone
        Clone.C007 = C007.Clone
        Clone.C008 = C008.Clone
        Clone.C009 = C009.Clone
        Clone.C010 = C010.Clone
        Clone.C011 = C011.Clone
    End Function

    ''' <summary>
    ''' Routes the untyped interface member to the typed Clone. The structure comes back boxed
    ''' as Object, so callers must cast it back to TD_MovFinanceiro_MRC.
    ''' </summary>
    Private Function ICloneable_Clone() As Object Implements System.ICloneable.Clone
        Return Clone()
    End Function
End Structure


'-- Movimento Financeiro de RC - Baseado no EDB (40 Posições)
Friend Structure TD_MovFinanceiro_MRC
    Implements System.ICloneable

    ''' <summary>
    ''' First layout, C001 to C038, 2340 positions in total. C026 alone takes 1045 of them.
    ''' Fields C001 to C011 take positions 1 to 108.
    ''' </summary>
    Dim C001 As VB6FixedString ' Alpha * 1                                                'Tipo de Registro
    Dim C002 As VB6FixedString ' Alpha * 3                                                'Informação Gerencial
    Dim C003 As VB6FixedString ' Alpha * 4                                                'Sub-Carteira
    Dim C004 As VB6FixedString ' Alpha * 25                                               'Numero Controle do Cliente
    Dim C005 As VB6FixedString ' Alpha * 10                                               'Identificação da Operação
    Dim C006 As VB6FixedString ' Alpha * 40                                               'Nome do Cliente
    Dim C007 As VB6FixedString ' Alpha * 3                                                'Código da Moeda da Operação
    Dim C008 As VB6FixedString ' Alpha * 1                                                'Domiciliado no Exterior
    Dim C009 As VB6FixedString ' Alpha * 10                                               'Data Lançamento
    Dim C010 As VB6FixedString ' Alpha * 10                                               'Data Mov. Financeiro
    Dim C011 As VB6FixedString ' Alpha * 1                                                'Situação Atual do Saldo
    ''' <summary>
    ''' This 175-position field covers positions 109 to 283. In the second layout the same span
    ''' is split into C112 to C115 (25+25+100+25 = 175).
    ''' </summary>
    Dim C012 As VB6FixedString ' Alpha * 175                                              'Contra-Partida
    Dim C013 As VB6FixedString ' Alpha * 6                                                'Código da Atividade Econômico
    Dim C014 As VB6FixedString ' Alpha * 6                                                'Código do Bem Financiado
    Dim C015 As VB6FixedString ' Alpha * 6                                                'Código da Origem
    Dim C016 As VB6FixedString ' Alpha * 6                                                'Código do Destino
    Dim C017 As VB6FixedString ' Alpha * 6                                                'Código da Finalidade
    ''' <summary>
    ''' Ends at position 437, the same as C120. The span 284 to 437 here is 6×5 + 124 = 154, and
    ''' in the second layout it is 6×4 + 130 = 154.
    ''' </summary>
    Dim C018 As VB6FixedString ' Alpha * 124                                              'Codigos de Risco
    Dim C019 As VB6FixedString ' Alpha * 1                                                'Tipo de Movimento
    Dim C020 As VB6FixedString ' Alpha * 10                                               'Data de Contratação
    Dim C021 As VB6FixedString ' Alpha * 10                                               'Data de Vencimento
    Dim C022 As VB6FixedString ' Alpha * 10                                               'Data Original de Vencimento
    ''' <summary>
    ''' Ends at position 486, like C125. Up to this point both layouts share their field
    ''' boundaries apart from the spans noted on C012 and C018. After it they differ.
    ''' </summary>
    Dim C023 As VB6FixedString ' Alpha * 18                                               'Taxa de Juros de Contratação
    Dim C024 As VB6FixedString ' Alpha * 378                                              'Indexadores e Modificadores
    Dim C025 As VB6FixedString ' Alpha * 4                                                'CNAE
    Dim C026 As VB6FixedString ' Alpha * 1045                                             'Código do Imóvel
    Dim C027 As VB6FixedString ' Alpha * 1                                                'Setor (Agrícola)
    Dim C028 As VB6FixedString ' Alpha * 1                                                'Cultura
    Dim C029 As VB6FixedString ' Alpha * 1                                                'Produtor
    Dim C030 As VB6FixedString ' Alpha * 4                                                'Cooperativa
    Dim C031 As VB6FixedString ' Alpha * 40                                               'Nome da Cooperativa
    Dim C032 As VB6FixedString ' Alpha * 18                                               'Valor de Mercado na Garantia
    Dim C033 As VB6FixedString ' Alpha * 4                                                'Moeda de Suporte
    Dim C034 As VB6FixedString ' Alpha * 310                                              'Operação Empréstimo/Financiamento
    Dim C035 As VB6FixedString ' Alpha * 1                                                'Tipo de Garantia
    Dim C036 As VB6FixedString ' Alpha * 4                                                'Código de Negociação N/A
    Dim C037 As VB6FixedString ' Alpha * 25                                               'Instituição Financeira CIP
    Dim C038 As VB6FixedString ' Alpha * 18                                               'Fator de Abatimento

    ''' <summary>
    ''' Second layout, C101 to C186, 1877 positions in total. C101 to C111 repeat the widths of
    ''' C001 to C011, so both layouts agree on positions 1 to 108.
    ''' </summary>
    Dim C101 As VB6FixedString ' Alpha * 1                                                'Tipo de Registro
    Dim C102 As VB6FixedString ' Alpha * 3                                                'Informação Gerencial
    Dim C103 As VB6FixedString ' Alpha * 4                                                'Sub-Carteira
    Dim C104 As VB6FixedString ' Alpha * 25                                               'Numero Controle do Cliente
    Dim C105 As VB6FixedString ' Alpha * 10                                               'Identificação da Operação
    Dim C106 As VB6FixedString ' Alpha * 40                                               'Nome do Cliente
    Dim C107 As VB6FixedString ' Alpha * 3                                                'Código da Moeda da Operação
    Dim C108 As VB6FixedString ' Alpha * 1                                                'Domiciliado no Exterior
    Dim C109 As VB6FixedString ' Alpha * 10                                               'Data Lançamento
    Dim C110 As VB6FixedString ' Alpha * 10                                               'Data Mov. Financeiro
    Dim C111 As VB6FixedString ' Alpha * 1                                                'Situação Atual do Saldo
    Dim C112 As VB6FixedString ' Alpha * 25                                               'Cliente Garantidor
    Dim C113 As VB6FixedString ' Alpha * 25                                               'Terceiro Garantidor
    Dim C114 As VB6FixedString ' Alpha * 100                                              'Nome do Terceiro Garantidor
    ''' <summary>
    ''' Here the risk-code field is 130 wide, where C018 is 124. C116 to C119 hold one 6-wide
    ''' code fewer than C013 to C017, so the field still ends at position 437.
    ''' </summary>
    Dim C115 As VB6FixedString ' Alpha * 25                                               'Ag/Cod Controle do Garante
    Dim C116 As VB6FixedString ' Alpha * 6                                                'Código da Atividade Econômic
    Dim C117 As VB6FixedString ' Alpha * 6                                                'Código do Bem Financiado
    Dim C118 As VB6FixedString ' Alpha * 6                                                'Código da Origem
    Dim C119 As VB6FixedString ' Alpha * 6                                                'Código do Destino
    Dim C120 As VB6FixedString ' Alpha * 130                                              'Codigos de Risco
    Dim C121 As VB6FixedString ' Alpha * 1                                                'Tipo de Movimento
    Dim C122 As VB6FixedString ' Alpha * 10                                               'Data de Contratação
    Dim C123 As VB6FixedString ' Alpha * 10                                               'Data de Vencimento
    Dim C124 As VB6FixedString ' Alpha * 10                                               'Data Original de Vencimento
    Dim C125 As VB6FixedString ' Alpha * 18                                               'Taxa de Juros de Contratação
    ''' <summary>
    ''' C126 to C136 are 11 consecutive fields of 18 positions each. Together they take 198
    ''' positions, 487 to 684.
    ''' </summary>
    Dim C126 As VB6FixedString ' Alpha * 18                                               'Saldo LC Ativo - Moeda Cont.
    Dim C127 As VB6FixedString ' Alpha * 18                                               'Saldo LC Compensado - Moeda
    Dim C128 As VB6FixedString ' Alpha * 18                                               'Saldo LC Ativo Cedido - Mo C
    Dim C129 As VB6FixedString ' Alpha * 18                                               'Saldo LC Comp Cedido  - Mo C
    Dim C130 As VB6FixedString ' Alpha * 18                                               'Saldo LC Ativo - Moeda Nacio
    Dim C131 As VB6FixedString ' Alpha * 18                                               'Saldo LC Compensado - MN
    Dim C132 As VB6FixedString ' Alpha * 18                                               'Saldo LC Ativo Cedido - MN
    Dim C133 As VB6FixedString ' Alpha * 18                                               'Saldo LC Comp Cedido - MN
    Dim C134 As VB6FixedString ' Alpha * 18                                               'Saldo do Principal - Moeda
    Dim C135 As VB6FixedString ' Alpha * 18                                               'Saldo do Principal - Moeda
    Dim C136 As VB6FixedString ' Alpha * 18                                               'Valor de Mercado na Garantia
    ''' <summary>
    ''' Takes positions 685 to 728. C024 carries the same description but is 378 wide and sits
    ''' in the first layout.
    ''' </summary>
    Dim C137 As VB6FixedString ' Alpha * 44                                               'Indexadores e Modificadores*
    Dim C138 As VB6FixedString ' Alpha * 1                                                'Setor (Agrícola)
    Dim C139 As VB6FixedString ' Alpha * 1                                                'Domiciliado no Exterior
    Dim C140 As VB6FixedString ' Alpha * 62                                               'Operação Empréstimo/Financia
    Dim C141 As VB6FixedString ' Alpha * 6                                                'Banco
    Dim C142 As VB6FixedString ' Alpha * 29                                               'Código da Instituição
    Dim C143 As VB6FixedString ' Alpha * 1                                                'Código do Bem Financiado
    Dim C144 As VB6FixedString ' Alpha * 24                                               'Cliente Garantidor
    Dim C145 As VB6FixedString ' Alpha * 1                                                'Tipo de Moeda
    Dim C146 As VB6FixedString ' Alpha * 10                                               'Código da Moeda da Contraparti
    Dim C147 As VB6FixedString ' Alpha * 1                                                'Tipo de Garantia
    ''' <summary>
    ''' Only 8 wide, where the other date fields in the record are 10 wide. C182 is also 8 wide.
    ''' </summary>
    Dim C148 As VB6FixedString ' Alpha * 4                                                'Código de Negociação N/A
    Dim C149 As VB6FixedString ' Alpha * 16                                               'Instituição Financeira CIP
    Dim C150 As VB6FixedString ' Alpha * 4                                                'CNAE
    Dim C151 As VB6FixedString ' Alpha * 53                                               'Código do Imóvel
    Dim C152 As VB6FixedString ' Alpha * 18                                               'Limite original do Hiper
    Dim C153 As VB6FixedString ' Alpha * 8                                                'Data de Implantação
    Dim C154 As VB6FixedString ' Alpha * 18                                               'Limite Atual Hiper
    Dim C155 As VB6FixedString ' Alpha * 1                                                'Tipo de Descaixe
    Dim C156 As VB6FixedString ' Alpha * 6                                                'Banco Destino
    Dim C157 As VB6FixedString ' Alpha * 6                                                'Banco Origem
    Dim C158 As VB6FixedString ' Alpha * 6                                                'Banco Upload
    Dim C159 As VB6FixedString ' Alpha * 15                                               'Número da Carta de Crédito
    Dim C160 As VB6FixedString ' Alpha * 101                                              'Justificativa para Redução d
    Dim C161 As VB6FixedString ' Alpha * 18                                               'Limite Pré-Informado
    Dim C162 As VB6FixedString ' Alpha * 1                                                'Tipo de Contrato
    Dim C163 As VB6FixedString ' Alpha * 1                                                'Tipo de Credito
    Dim C164 As VB6FixedString ' Alpha * 197                                              'Contra-Partida Cedente
    Dim C165 As VB6FixedString ' Alpha * 18                                               'Valor de Vendas Cedente
    Dim C166 As VB6FixedString ' Alpha * 18                                               'Valor de Recebíveis Cedente
    Dim C167 As VB6FixedString ' Alpha * 18                                               'Valor de Recebíveis Cedente
    Dim C168 As VB6FixedString ' Alpha * 1                                                'Tipo de Contrato Cedente
    Dim C169 As VB6FixedString ' Alpha * 30                                               'Cód de Barras END Cedente
    Dim C170 As VB6FixedString ' Alpha * 12                                               'Valor da Garantia Oferecida
    Dim C171 As VB6FixedString ' Alpha * 15                                               'Número de identificação da Carta de Crédito
    Dim C172 As VB6FixedString ' Alpha * 2                                                'Tipo de Documento de buscado
    Dim C173 As VB6FixedString ' Alpha * 32                                               'Número do documento buscado
    Dim C174 As VB6FixedString ' Alpha * 14                                               'Valor de Equalização
    Dim C175 As VB6FixedString ' Alpha * 14                                               'Valor de Subsidio
    Dim C176 As VB6FixedString ' Alpha * 1                                                'Nível de Risco do Cliente Código
    Dim C177 As VB6FixedString ' Alpha * 18                                               'Valor de Venda
    ''' <summary>
    ''' Starts at position 1345 and ends at 1589, when counted from C101 with the widths as
    ''' declared.
    ''' </summary>
    Dim C178 As VB6FixedString ' Alpha * 18                                               'Valor do Faturamento
    Dim C179 As VB6FixedString ' Alpha * 18                                               'VCP Comprador
    Dim C180 As VB6FixedString ' Alpha * 11                                               'Codigo da Cidade da Venda
    Dim C181 As VB6FixedString ' Alpha * 4                                                'Codigo Cedente da Instituição Inicial
    Dim C182 As VB6FixedString ' Alpha * 8                                               'Data de Vencimento do Fundo
    Dim C183 As VB6FixedString ' Alpha * 255                                             'Justificativa do código de Risco do AVA
    Dim C184 As VB6FixedString ' Alpha * 4                                                'Codigo do Produto de Acordo com o Dicionário do Banco Central
    ''' <summary>
    ''' Takes positions 1849 to 1867. C186 then closes the layout at 1868 to 1877.
    ''' </summary>
    Dim C185 As VB6FixedString ' Alpha * 19                                               'Espaço em Branco.
    Dim C186 As VB6FixedString ' Alpha * 10 

    Public Sub New(ByVal dummyArg As Boolean)
        Call InitializeUDT()
    End Sub

    Public Sub InitializeUDT()
        ' Widths are assigned in declaration order. Keep this list and the declarations
        ' aligned one to one, because a width typed here differently from its declaration
        ' comment gives a field of a different size than the layout comments state.
        C001 = New VB6FixedString(1)
        C002 = New VB6FixedString(3)
        C003 = New VB6FixedString(4)
        C004 = New VB6FixedString(25)
        C005 = New VB6FixedString(10)
        C006 = New VB6FixedString(40)
        C007 = New VB6FixedString(3)
        C008 = New VB6FixedString(1)
        C009 = New VB6FixedString(10)
        C010 = New VB6FixedString(10)
        C011 = New VB6FixedString(1)
        C012 = New VB6FixedString(175)
        C013 = New VB6FixedString(6)
        C014 = New VB6FixedString(6)
        C015 = New VB6FixedString(6)
        C016 = New VB6FixedString(6)
        C017 = New VB6FixedString(6)
        C018 = New VB6FixedString(124)
        C019 = New VB6FixedString(1)
        C020 = New VB6FixedString(10)
        C021 = New VB6FixedString(10)
        C022 = New VB6FixedString(10)
        C023 = New VB6FixedString(18)
        C024 = New VB6FixedString(378)
        C025 = New VB6FixedString(4)
        C026 = New VB6FixedString(1045)
        C027 = New VB6FixedString(1)
        C028 = New VB6FixedString(1)
        C029 = New VB6FixedString(1)
        C030 = New VB6FixedString(4)
        C031 = New VB6FixedString(40)
        C032 = New VB6FixedString(18)
        C033 = New VB6FixedString(4)
        C034 = New VB6FixedString(310)
        C035 = New VB6FixedString(1)
        C036 = New VB6FixedString(4)
        C037 = New VB6FixedString(25)
        C038 = New VB6FixedString(18)
        ' The second layout is sized from here on. Its 86 fields, C101 to C186, take 1877
        ' positions, compared with 38 fields and 2340 positions for the first.
        C101 = New VB6FixedString(1)
        C102 = New VB6FixedString(3)
        C103 = New VB6FixedString(4)
        C104 = New VB6FixedString(25)
        C105 = New VB6FixedString(10)
        C106 = New VB6FixedString(40)
        C107 = New VB6FixedString(3)
        C108 = New VB6FixedString(1)
        C109 = New VB6FixedString(10)
        C110 = New VB6FixedString(10)
        C111 = New VB6FixedString(1)
        C112 = New VB6FixedString(25)
        C113 = New VB6FixedString(25)
        C114 = New VB6FixedString(100)
        C115 = New VB6FixedString(25)
        C116 = New VB6FixedString(6)
        C117 = New VB6FixedString(6)
        C118 = New VB6FixedString(6)
        C119 = New VB6FixedString(6)
        C120 = New VB6FixedString(130)
        C121 = New VB6FixedString(1)
        C122 = New VB6FixedString(10)
        C123 = New VB6FixedString(10)
        C124 = New VB6FixedString(10)
        C125 = New VB6FixedString(18)
        C126 = New VB6FixedString(18)
        C127 = New VB6FixedString(18)
        C128 = New VB6FixedString(18)
        C129 = New VB6FixedString(18)
        C130 = New VB6FixedString(18)
        C131 = New VB6FixedString(18)
        C132 = New VB6FixedString(18)
        C133 = New VB6FixedString(18)
        C134 = New VB6FixedString(18)
        C135 = New VB6FixedString(18)
        C136 = New VB6FixedString(18)
        C137 = New VB6FixedString(44)
        C138 = New VB6FixedString(1)
        C139 = New VB6FixedString(1)
        C140 = New VB6FixedString(62)
        C141 = New VB6FixedString(6)
        C142 = New VB6FixedString(29)
        C143 = New VB6FixedString(1)
        C144 = New VB6FixedString(24)
        C145 = New VB6FixedString(1)
        C146 = New VB6FixedString(10)
        C147 = New VB6FixedString(1)
        C148 = New VB6FixedString(4)
        C149 = New VB6FixedString(16)
        C150 = New VB6FixedString(4)
        C151 = New VB6FixedString(53)
        C152 = New VB6FixedString(18)
        C153 = New VB6FixedString(8)
        C154 = New VB6FixedString(18)
        C155 = New VB6FixedString(1)
        C156 = New VB6FixedString(6)
        C157 = New VB6FixedString(6)
        C158 = New VB6FixedString(6)
        C159 = New VB6FixedString(15)
        C160 = New VB6FixedString(101)
        C161 = New VB6FixedString(18)
        C162 = New VB6FixedString(1)
        C163 = New VB6FixedString(1)
        C164 = New VB6FixedString(197)
        C165 = New VB6FixedString(18)
        C166 = New VB6FixedString(18)
        C167 = New VB6FixedString(18)
        C168 = New VB6FixedString(1)
        C169 = New VB6FixedString(30)
        C170 = New VB6FixedString(12)
        C171 = New VB6FixedString(15)
        C172 = New VB6FixedString(2)
        C173 = New VB6FixedString(32)
        C174 = New VB6FixedString(14)
        C175 = New VB6FixedString(14)
        C176 = New VB6FixedString(1)
        C177 = New VB6FixedString(18)
        C178 = New VB6FixedString(18)
        C179 = New VB6FixedString(18)
        C180 = New VB6FixedString(11)
        C181 = New VB6FixedString(4)
        C182 = New VB6FixedString(8)
        C183 = New VB6FixedString(255)
        C184 = New VB6FixedString(4)
        C185 = New VB6FixedString(19)
        C186 = New VB6FixedString(10)
    End Sub

    ''' <summary>
    ''' Same pattern as the counterparty Clone. Every one of the 124 fields, C001 to C038 and
    ''' C101 to C186, must appear here, or the copy keeps the field value taken from Me.
    ''' </summary>
    Public Function Clone() As TD_MovFinanceiro_MRC
        Clone = Me
        Clone.C001 = C001.Clone
        Clone.C002 = C002.Clone
        Clone.C003 = C003.Clone
        Clone.C004 = C004.Clone
        Clone.C005 = C005.Clone
        Clone.C006 = C006.Clone
        Clone.C007 = C007.Clone
        Clone.C008 = C008.Clone
        Clone.C009 = C009.Clone
        Clone.C010 = C010.Clone
        Clone.C011 = C011.Clone
        Clone.C012 = C012.Clone
        Clone.C013 = C013.Clone
        Clone.C014 = C014.Clone
        Clone.C015 = C015.Clone
        Clone.C016 = C016.Clone
        Clone.C017 = C017.Clone
        Clone.C018 = C018.Clone
        Clone.C019 = C019.Clone
        Clone.C020 = C020.Clone
        Clone.C021 = C021.Clone
        Clone.C022 = C022.Clone
        Clone.C023 = C023.Clone
        Clone.C024 = C024.Clone
        Clone.C025 = C025.Clone
        Clone.C026 = C026.Clone
        Clone.C027 = C027.Clone
        Clone.C028 = C028.Clone
        Clone.C029 = C029.Clone
        Clone.C030 = C030.Clone
        Clone.C031 = C031.Clone
        Clone.C032 = C032.Clone
        Clone.C033 = C033.Clone
        Clone.C034 = C034.Clone
        Clone.C035 = C035.Clone
        Clone.C036 = C036.Clone
        Clone.C037 = C037.Clone
        Clone.C038 = C038.Clone
        ' The second layout is copied in the same declaration order as the first.
        Clone.C101 = C101.Clone
        Clone.C102 = C102.Clone
        Clone.C103 = C103.Clone
        Clone.C104 = C104.Clone
        Clone.C105 = C105.Clone
        Clone.C106 = C106.Clone
        Clone.C107 = C107.Clone
        Clone.C108 = C108.Clone
        Clone.C109 = C109.Clone
        Clone.C110 = C110.Clone
        Clone.C111 = C111.Clone
        Clone.C112 = C112.Clone
        Clone.C113 = C113.Clone
        Clone.C114 = C114.Clone
        Clone.C115 = C115.Clone
        Clone.C116 = C116.Clone
        Clone.C117 = C117.Clone
        Clone.C118 = C118.Clone
        Clone.C119 = C119.Clone
        Clone.C120 = C120.Clone
        Clone.C121 = C121.Clone
        Clone.C122 = C122.Clone
        Clone.C123 = C123.Clone
        Clone.C124 = C124.Clone
        Clone.C125 = C125.Clone
        Clone.C126 = C126.Clone
        Clone.C127 = C127.Clone
        Clone.C128 = C128.Clone
        Clone.C129 = C129.Clone
        Clone.C130 = C130.Clone
        Clone.C131 = C131.Clone
        Clone.C132 = C132.Clone
        Clone.C133 = C133.Clone
        Clone.C134 = C134.Clone
        Clone.C135 = C135.Clone
        Clone.C136 = C136.Clone
        Clone.C137 = C137.Clone
        Clone.C138 = C138.Clone
        Clone.C139 = C139.Clone
        Clone.C140 = C140.Clone
        Clone.C141 = C141.Clone
        Clone.C142 = C142.Clone
        Clone.C143 = C143.Clone
        Clone.C144 = C144.Clone
        Clone.C145 = C145.Clone
        Clone.C146 = C146.Clone
        Clone.C147 = C147.Clone
        Clone.C148 = C148.Clone
        Clone.C149 = C149.Clone
        Clone.C150 = C150.Clone
        Clone.C151 = C151.Clone
        Clone.C152 = C152.Clone
        Clone.C153 = C153.Clone
        Clone.C154 = C154.Clone
        Clone.C155 = C155.Clone
        Clone.C156 = C156.Clone
        Clone.C157 = C157.Clone
        Clone.C158 = C158.Clone
        Clone.C159 = C159.Clone
        Clone.C160 = C160.Clone
        Clone.C161 = C161.Clone
        Clone.C162 = C162.Clone
        Clone.C163 = C163.Clone
        Clone.C164 = C164.Clone
        Clone.C165 = C165.Clone
        Clone.C166 = C166.Clone
        Clone.C167 = C167.Clone
        Clone.C168 = C168.Clone
        Clone.C169 = C169.Clone
        Clone.C170 = C170.Clone
        Clone.C171 = C171.Clone
        Clone.C172 = C172.Clone
        Clone.C173 = C173.Clone
        Clone.C174 = C174.Clone
        Clone.C175 = C175.Clone
        Clone.C176 = C176.Clone
        Clone.C177 = C177.Clone
        Clone.C178 = C178.Clone
        Clone.C179 = C179.Clone
        Clone.C180 = C180.Clone
        Clone.C181 = C181.Clone
        Clone.C182 = C182.Clone
        Clone.C183 = C183.Clone
        Clone.C184 = C184.Clone
        Clone.C185 = C185.Clone
        Clone.C186 = C186.Clone
    End Function

    ''' <summary>
    ''' Boxes the structure into Object. The typed Clone above avoids this for callers that hold
    ''' a TD_MovFinanceiro_MRC.
    ''' </summary>
    Private Function ICloneable_Clone() As Object Implements System.ICloneable.Clone
        Return Clone()
    End Function
End Structure
