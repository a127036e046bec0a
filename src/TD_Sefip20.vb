''' --------------------------------------------------------------------------------
''' <summary>
''' Declaração do registro 20 SEFIP640
''' </summary>
''' --------------------------------------------------------------------------------
Friend Structure TD_Sefip20
   Implements System.ICloneable

   ' Campos de acordo com o LAY OUT
   Dim sfp20TpReg As VBLibrary.VB6FixedString                               ' 02 - OK - 01..02  - Tp Reg
   ''' <summary>
   ''' Columns 1..17 use the same positions as records 10, 12, 13, 14 and 32.
   ''' </summary>
   Dim sfp20TpInscr As VBLibrary.VB6FixedString                             ' 01 - OK - 03..03  - Tp Insc
   Dim sfp20NrInscr As VBLibrary.VB6FixedString                             ' 14 - OK - 04..17  - Nr. Insc
   ''' <summary>
   ''' The Tom pair occupies 18..32, the same columns as in record 32.
   ''' </summary>
   Dim sfp20TpInscrTom As VBLibrary.VB6FixedString                          ' 01 - OK - 18..18  - Tp Isc Tom
   Dim sfp20NrInscrTom As VBLibrary.VB6FixedString                          ' 14 - OK - 19..32  - Nr Inscr Tom
   ''' <summary>
   ''' Only 19 blank columns after the Tom pair, so sfp20NoEmpTom still starts at 52, as the company
   ''' name does in record 10.
   ''' </summary>
   Dim sfp20Fill1 As VBLibrary.VB6FixedString                               ' 19 - OK - 33..51  - FILLER
   Dim sfp20NoEmpTom As VBLibrary.VB6FixedString                            ' 40 - OK - 52..91  - No Emp
   Dim sfp20Lograd As VBLibrary.VB6FixedString                              ' 50 - OK - 92..141 - Endereço
   Dim sfp20Bairro As VBLibrary.VB6FixedString                              ' 20 - OK - 142..161- Bairro
   Dim sfp20CdCep As VBLibrary.VB6FixedString                               ' 08 - OK - 162..169- CEP
   Dim sfp20Cidade As VBLibrary.VB6FixedString                              ' 20 - OK - 170..189- Cidade
   Dim sfp20UF As VBLibrary.VB6FixedString                                  ' 02 - OK - 190..191- U.F
   ''' <summary>
   ''' 17 columns, the same width as sfp10SalFam.
   ''' </summary>
   Dim sfp20SalFam As VBLibrary.VB6FixedString                              ' 17 - OK - 192..208- Salário Família
   Dim sfp20Observacoes As VBLibrary.VB6FixedString                         ' 70 - OK - 209..278- Observações
   ''' <summary>
   ''' 81 = 359 - 278, where 278 is the end of sfp20Observacoes.
   ''' </summary>
   Dim sfp20Fill2 As VBLibrary.VB6FixedString                               ' 81 - OK - 279..359- Filler
   Dim sfp20FinalLin As VBLibrary.VB6FixedString                            ' 01 - OK - 360..360- Final Lin

   ''' <summary>
   ''' Structures cannot declare a parameterless Sub New, so this ignored flag is the way to get
   ''' sized fields.
   ''' </summary>
   Public Sub New(ByVal dummyArg As Boolean)
      InitializeUDT()
   End Sub

   ''' <summary>
   ''' Each size must match its declared width. The sum of 360 keeps sfp20FinalLin at the last
   ''' column.
   ''' </summary>
   Public Sub InitializeUDT()
      sfp20TpReg = New VBLibrary.VB6FixedString(2)   ' 02 - OK - 01..02  - Tp Reg
      sfp20TpInscr = New VBLibrary.VB6FixedString(1)   ' 01 - OK - 03..03  - Tp Insc
      sfp20NrInscr = New VBLibrary.VB6FixedString(14)   ' 14 - OK - 04..17  - Nr. Insc
      sfp20TpInscrTom = New VBLibrary.VB6FixedString(1)   ' 01 - OK - 18..18  - Tp Isc Tom
      sfp20NrInscrTom = New VBLibrary.VB6FixedString(14)   ' 14 - OK - 19..32  - Nr Inscr Tom
      sfp20Fill1 = New VBLibrary.VB6FixedString(19)   ' 19 - OK - 33..51  - FILLER
      sfp20NoEmpTom = New VBLibrary.VB6FixedString(40)   ' 40 - OK - 52..91  - No Emp
      sfp20Lograd = New VBLibrary.VB6FixedString(50)   ' 50 - OK - 92..141 - Endereço
      sfp20Bairro = New VBLibrary.VB6FixedString(20)   ' 20 - OK - 142..161- Bairro
      sfp20CdCep = New VBLibrary.VB6FixedString(8)   ' 08 - OK - 162..169- CEP
      sfp20Cidade = New VBLibrary.VB6FixedString(20)   ' 20 - OK - 170..189- Cidade
      sfp20UF = New VBLibrary.VB6FixedString(2)   ' 02 - OK - 190..191- U.F
      sfp20SalFam = New VBLibrary.VB6FixedString(17)   ' 17 - OK - 192..208- Salário Família
      sfp20Observacoes = New VBLibrary.VB6FixedString(70)   ' 70 - OK - 209..278- Observações
      sfp20Fill2 = New VBLibrary.VB6FixedString(81)   ' 81 - OK - 279..359- Filler
      sfp20FinalLin = New VBLibrary.VB6FixedString(1)   ' 01 - OK - 360..360- Final Lin
   End Sub

   Public Function Clone() As TD_Sefip20
      ' The structure copy is followed by a Clone of every field, so the result shares no field
      ' instance with this record. A field added above needs a line here.
      Dim result As TD_Sefip20 = Me
      result.sfp20TpReg = sfp20TpReg.Clone()
      result.sfp20TpInscr = sfp20TpInscr.Clone()
      result.sfp20NrInscr = sfp20NrInscr.Clone()
      result.sfp20TpInscrTom = sfp20TpInscrTom.Clone()
      result.sfp20NrInscrTom = sfp20NrInscrTom.Clone()
      result.sfp20Fill1 = sfp20Fill1.Clone()
      result.sfp20NoEmpTom = sfp20NoEmpTom.Clone()
      result.sfp20Lograd = sfp20Lograd.Clone()
      result.sfp20Bairro = sfp20Bairro.Clone()
      result.sfp20CdCep = sfp20CdCep.Clone()
      result.sfp20Cidade = sfp20Cidade.Clone()
      result.sfp20UF = sfp20UF.Clone()
      result.sfp20SalFam = sfp20SalFam.Clone()
      result.sfp20Observacoes = sfp20Observacoes.Clone()
      result.sfp20Fill2 = sfp20Fill2.Clone()
      result.sfp20FinalLin = sfp20FinalLin.Clone()
      Return result
   End Function

   Private Function ICloneable_Clone() As Object Implements System.ICloneable.Clone
      Return Clone()
   End Function

End Structure 'TD_Sefip20
