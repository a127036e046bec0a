''' --------------------------------------------------------------------------------
''' <summary>
''' Declaração do Registro TIPO 10 SEFIP640
''' </summary>
''' --------------------------------------------------------------------------------
Friend Structure TD_Sefip10
   Implements System.ICloneable

   ' Campos de acordo com o LAY OUT
   Dim sfp10TpReg As VBLibrary.VB6FixedString                               ' 02 - OK - 01..02  - Tp Reg
   ''' <summary>
   ''' sfp10TpReg, sfp10TpInscr and sfp10NrInscr fill columns 1..17 exactly as in records 12, 13,
   ''' 14, 20 and 32.
   ''' </summary>
   Dim sfp10TpInscr As VBLibrary.VB6FixedString                             ' 01 - OK - 03..03  - Tp Insc
   Dim sfp10NrInscr As VBLibrary.VB6FixedString                             ' 14 - OK - 04..17  - Nr. Insc
   ''' <summary>
   ''' Columns 18..51 are blank here. Records 20 and 32 place the Tom inscription pair in 18..32 of
   ''' that same span.
   ''' </summary>
   Dim sfp10Fill1 As VBLibrary.VB6FixedString                               ' 34 - OK - 18..51  - FILLER
   ''' <summary>
   ''' Data starts at column 52 after the 34-column filler, the same start as records 12, 13, 14 and
   ''' 20.
   ''' </summary>
   Dim sfp10NoEmp As VBLibrary.VB6FixedString                               ' 40 - OK - 52..91  - No Emp
   Dim sfp10Lograd As VBLibrary.VB6FixedString                              ' 50 - OK - 92..141 - Lograd
   Dim sfp10Bairro As VBLibrary.VB6FixedString                              ' 20 - OK - 142..161- Bairro
   Dim sfp10CdCep As VBLibrary.VB6FixedString                               ' 08 - OK - 162..169- Cod CEP
   Dim sfp10Cidade As VBLibrary.VB6FixedString                              ' 20 - OK - 170..189- Cidade
   Dim sfp10UF As VBLibrary.VB6FixedString                                  ' 02 - OK - 190..191- U.F
   Dim sfp10Telef As VBLibrary.VB6FixedString                               ' 12 - OK - 192..203- Fone
   Dim sfp10IdAltEnder As VBLibrary.VB6FixedString                          ' 01 - OK - 204..204- Id Alt Endereco
   Dim sfp10AtvEc As VBLibrary.VB6FixedString                               ' 05 - OK - 205..209- Atividades Economicas
   Dim sfp10IdAltAtvEc As VBLibrary.VB6FixedString                          ' 01 - OK - 210..210- Id.alt atv.econ
   Dim sfp10AliqSAT As VBLibrary.VB6FixedString                             ' 02 - OK - 211..212- AliqSAT
   Dim sfp10CdCen As VBLibrary.VB6FixedString                               ' 01 - OK - 213..213- CdCen
   Dim sfp10CdEmp As VBLibrary.VB6FixedString                               ' 14 - OK - 214..227- CdEmp
   Dim sfp10Simples As VBLibrary.VB6FixedString                             ' 01 - OK - 228..228- Simples
   Dim sfp10FPAS As VBLibrary.VB6FixedString                                ' 03 - OK - 229..231- FPAS
   Dim sfp10Terc As VBLibrary.VB6FixedString                                ' 04 - OK - 232..235- Terc
   ''' <summary>
   ''' 17 columns, the same width as sfp20SalFam and the value fields of record 12.
   ''' </summary>
   Dim sfp10SalFam As VBLibrary.VB6FixedString                              ' 17 - OK - 236..252- SalFam
   Dim sfp10Banco As VBLibrary.VB6FixedString                               ' 03 - OK - 253..255- Banco
   Dim sfp10Agencia As VBLibrary.VB6FixedString                             ' 04 - OK - 256..259- Agencia
   Dim sfp10CtaCorrente As VBLibrary.VB6FixedString                         ' 09 - OK - 260..268- Num da cta corrente
   ''' <summary>
   ''' 91 = 359 - 268, where 268 is the last column of sfp10CtaCorrente. A wider bank, agency or
   ''' account field must take its columns from here.
   ''' </summary>
   Dim sfp10Fill2 As VBLibrary.VB6FixedString                               ' 91 - OK - 269..359- FILLER
   Dim sfp10FinalLin As VBLibrary.VB6FixedString                            ' 01 - OK - 360..360- Final Lin

   ''' <summary>
   ''' Structures cannot declare a parameterless Sub New. The Boolean only selects this overload and
   ''' is never read.
   ''' </summary>
   Public Sub New(ByVal dummyArg As Boolean)
      InitializeUDT()
   End Sub

   ''' <summary>
   ''' Sizes must match the widths on the declarations. Together they total 360, which keeps
   ''' sfp10FinalLin at the last column.
   ''' </summary>
   Public Sub InitializeUDT()
      sfp10TpReg = New VBLibrary.VB6FixedString(2)   ' 02 - OK - 01..02  - Tp Reg
      sfp10TpInscr = New VBLibrary.VB6FixedString(1)   ' 01 - OK - 03..03  - Tp Insc
      sfp10NrInscr = New VBLibrary.VB6FixedString(14)   ' 14 - OK - 04..17  - Nr. Insc
      sfp10Fill1 = New VBLibrary.VB6FixedString(34)   ' 34 - OK - 18..51  - FILLER
      sfp10NoEmp = New VBLibrary.VB6FixedString(40)   ' 40 - OK - 52..91  - No Emp
      sfp10Lograd = New VBLibrary.VB6FixedString(50)   ' 50 - OK - 92..141 - Lograd
      sfp10Bairro = New VBLibrary.VB6FixedString(20)   ' 20 - OK - 142..161- Bairro
      sfp10CdCep = New VBLibrary.VB6FixedString(8)   ' 08 - OK - 162..169- Cod CEP
      sfp10Cidade = New VBLibrary.VB6FixedString(20)   ' 20 - OK - 170..189- Cidade
      sfp10UF = New VBLibrary.VB6FixedString(2)   ' 02 - OK - 190..191- U.F
      sfp10Telef = New VBLibrary.VB6FixedString(12)   ' 12 - OK - 192..203- Fone
      sfp10IdAltEnder = New VBLibrary.VB6FixedString(1)   ' 01 - OK - 204..204- Id Alt Endereco
      sfp10AtvEc = New VBLibrary.VB6FixedString(5)   ' 05 - OK - 205..209- Atividades Economicas
      sfp10IdAltAtvEc = New VBLibrary.VB6FixedString(1)   ' 01 - OK - 210..210- Id.alt atv.econ
      sfp10AliqSAT = New VBLibrary.VB6FixedString(2)   ' 02 - OK - 211..212- AliqSAT
      sfp10CdCen = New VBLibrary.VB6FixedString(1)   ' 01 - OK - 213..213- CdCen
      sfp10CdEmp = New VBLibrary.VB6FixedString(14)   ' 14 - OK - 214..227- CdEmp
      sfp10Simples = New VBLibrary.VB6FixedString(1)   ' 01 - OK - 228..228- Simples
      sfp10FPAS = New VBLibrary.VB6FixedString(3)   ' 03 - OK - 229..231- FPAS
      sfp10Terc = New VBLibrary.VB6FixedString(4)   ' 04 - OK - 232..235- Terc
      sfp10SalFam = New VBLibrary.VB6FixedString(17)   ' 17 - OK - 236..252- SalFam
      sfp10Banco = New VBLibrary.VB6FixedString(3)   ' 03 - OK - 253..255- Banco
      sfp10Agencia = New VBLibrary.VB6FixedString(4)   ' 04 - OK - 256..259- Agencia
      sfp10CtaCorrente = New VBLibrary.VB6FixedString(9)   ' 09 - OK - 260..268- Num da cta corrente
      sfp10Fill2 = New VBLibrary.VB6FixedString(91)   ' 91 - OK - 269..359- FILLER
      sfp10FinalLin = New VBLibrary.VB6FixedString(1)   ' 01 - OK - 360..360- Final Lin
   End Sub

   Public Function Clone() As TD_Sefip10
      ' After the structure copy, every field is replaced with its own Clone, so changes to the
      ' copy do not reach this record. A new field needs a line here.
      Dim result As TD_Sefip10 = Me
      result.sfp10TpReg = sfp10TpReg.Clone()
      result.sfp10TpInscr = sfp10TpInscr.Clone()
      result.sfp10NrInscr = sfp10NrInscr.Clone()
      result.sfp10Fill1 = sfp10Fill1.Clone()
      result.sfp10NoEmp = sfp10NoEmp.Clone()
      result.sfp10Lograd = sfp10Lograd.Clone()
      result.sfp10Bairro = sfp10Bairro.Clone()
      result.sfp10CdCep = sfp10CdCep.Clone()
      result.sfp10Cidade = sfp10Cidade.Clone()
      result.sfp10UF = sfp10UF.Clone()
      result.sfp10Telef = sfp10Telef.Clone()
      result.sfp10IdAltEnder = sfp10IdAltEnder.Clone()
      result.sfp10AtvEc = sfp10AtvEc.Clone()
      result.sfp10IdAltAtvEc = sfp10IdAltAtvEc.Clone()
      result.sfp10AliqSAT = sfp10AliqSAT.Clone()
      result.sfp10CdCen = sfp10CdCen.Clone()
      result.sfp10CdEmp = sfp10CdEmp.Clone()
      result.sfp10Simples = sfp10Simples.Clone()
      result.sfp10FPAS = sfp10FPAS.Clone()
      result.sfp10Terc = sfp10Terc.Clone()
      result.sfp10SalFam = sfp10SalFam.Clone()
      result.sfp10Banco = sfp10Banco.Clone()
      result.sfp10Agencia = sfp10Agencia.Clone()
      result.sfp10CtaCorrente = sfp10CtaCorrente.Clone()
      result.sfp10Fill2 = sfp10Fill2.Clone()
      result.sfp10FinalLin = sfp10FinalLin.Clone()
      Return result
   End Function

   ''' <summary>
   ''' Through ICloneable the result is boxed, so callers must cast it back to TD_Sefip10.
   ''' </summary>
   Private Function ICloneable_Clone() As Object Implements System.ICloneable.Clone
      Return Clone()
   End Function

End Structure 'TD_Sefip10
