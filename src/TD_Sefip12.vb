''' --------------------------------------------------------------------------------
''' <summary>
''' Declaração do Registro TIPO 12 SEFIP640
''' </summary>
''' --------------------------------------------------------------------------------
Friend Structure TD_Sefip12
   Implements System.ICloneable

   ' Campos de acordo com o LAY OUT
   Dim sfp12TpReg As VBLibrary.VB6FixedString                               ' 02 - OK - 01..02  - Tp Reg
   ''' <summary>
   ''' Columns 1..17 use the same three fields and positions as records 10, 13, 14, 20 and 32.
   ''' </summary>
   Dim sfp12TpInscr As VBLibrary.VB6FixedString                             ' 01 - OK - 03..03  - Tp Insc
   Dim sfp12NrInscr As VBLibrary.VB6FixedString                             ' 14 - OK - 04..17  - Nr. Insc
   ''' <summary>
   ''' 34 blank columns (18..51), so the first value starts at column 52.
   ''' </summary>
   Dim sfp12Fill1 As VBLibrary.VB6FixedString                               ' 34 - OK - 18..51  - FILLER
   ''' <summary>
   ''' Every value field in this record is 17 columns wide: 52..68, 69..85, 87..103, 104..120,
   ''' 223..239, and four in a row from 252 to 319.
   ''' </summary>
   Dim sfp12Ded13LicMat As VBLibrary.VB6FixedString                         ' 17 - OK - 52..68  - Dedução da
   Dim sfp12RecEvento As VBLibrary.VB6FixedString                           ' 17 - OK - 69..85  - Recebida p/Evento
   ''' <summary>
   ''' The only one-column field between the values. It shifts sfp12ComProdRurPF to start at 87
   ''' rather than 86.
   ''' </summary>
   Dim sfp12IdOrigemRec As VBLibrary.VB6FixedString                         ' 01 - OK - 86..86  - Identificação da origemrecebida para evento
   Dim sfp12ComProdRurPF As VBLibrary.VB6FixedString                        ' 17 - OK - 87..103 - Com.Prod.Rur.Pess.Fisic
   Dim sfp12ComProdRurPJ As VBLibrary.VB6FixedString                        ' 17 - OK - 104..120- Com.Prod.Rur.Pess.Jurid
   Dim sfp12Observacoes As VBLibrary.VB6FixedString                         ' 70 - OK - 121..190- Observações
   Dim sfp12OutrInfProc As VBLibrary.VB6FixedString                         ' 15 - OK - 191..205- Outras Infor - Processo
   Dim sfp12OutrInfVara As VBLibrary.VB6FixedString                         ' 05 - OK - 206..210- Vara
   ''' <summary>
   ''' Start and end periods are 6 columns each and always adjacent: 211..222, 240..251 and
   ''' 320..331.
   ''' </summary>
   Dim sfp12OutrInfPerIn As VBLibrary.VB6FixedString                        ' 06 - OK - 211..216- Per incio
   Dim sfp12OutrInfPerFim As VBLibrary.VB6FixedString                       ' 06 - OK - 217..222- Per Final
   Dim sfp12CompValor As VBLibrary.VB6FixedString                           ' 17 - OK - 223..239- Valor
   Dim sfp12CompPerIn As VBLibrary.VB6FixedString                           ' 06 - OK - 240..245- Per incio
   Dim sfp12CompPerFim As VBLibrary.VB6FixedString                          ' 06 - OK - 246..251- Per Final
   Dim sfp12RecCompAntSeg As VBLibrary.VB6FixedString                       ' 17 - OK - 252..268- Rec.Competição Anterior Valor Segurado
   Dim sfp12RecCompAntEmp As VBLibrary.VB6FixedString                       ' 17 - OK - 269..285- Rec.Competição Anterior Valor Empresa
   Dim sfp12RecCompAntTerc As VBLibrary.VB6FixedString                      ' 17 - OK - 286..302- Rec.Competição Anterior Valor Terceiros
   Dim sfp12RecCompAntDedFPAS As VBLibrary.VB6FixedString                   ' 17 - OK - 303..319- Rec.Competição Anterior Dedução FPAS
   Dim sfp12RecCompAntPerIn As VBLibrary.VB6FixedString                     ' 06 - OK - 320..325- Per incio
   Dim sfp12RecCompAntPerFim As VBLibrary.VB6FixedString                    ' 06 - OK - 326..331- Per Final
   ''' <summary>
   ''' 28 = 359 - 331, where 331 is the end of sfp12RecCompAntPerFim. This is the smallest filler of
   ''' these records, so a wider field has little room before column 360.
   ''' </summary>
   Dim sfp12Fill2 As VBLibrary.VB6FixedString                               ' 28 - OK - 332..359- FILLER
   Dim sfp12FinalLin As VBLibrary.VB6FixedString                            ' 01 - OK - 360..360- Final Lin

   ''' <summary>
   ''' The parameter is never read. It exists because a structure cannot declare a parameterless Sub
   ''' New.
   ''' </summary>
   Public Sub New(ByVal dummyArg As Boolean)
      InitializeUDT()
   End Sub

   ''' <summary>
   ''' The widths here sum to 360 and must stay equal to those on the declarations.
   ''' </summary>
   Public Sub InitializeUDT()
      sfp12TpReg = New VBLibrary.VB6FixedString(2)   ' 02 - OK - 01..02  - Tp Reg
      sfp12TpInscr = New VBLibrary.VB6FixedString(1)   ' 01 - OK - 03..03  - Tp Insc
      sfp12NrInscr = New VBLibrary.VB6FixedString(14)   ' 14 - OK - 04..17  - Nr. Insc
      sfp12Fill1 = New VBLibrary.VB6FixedString(34)   ' 34 - OK - 18..51  - FILLER
      sfp12Ded13LicMat = New VBLibrary.VB6FixedString(17)   ' 17 - OK - 52..68  - Dedução da
      sfp12RecEvento = New VBLibrary.VB6FixedString(17)   ' 17 - OK - 69..85  - Recebida p/Evento
      sfp12IdOrigemRec = New VBLibrary.VB6FixedString(1)   ' 01 - OK - 86..86  - Identificação da origemrecebida para evento
      sfp12ComProdRurPF = New VBLibrary.VB6FixedString(17)   ' 17 - OK - 87..103 - Com.Prod.Rur.Pess.Fisic
      sfp12ComProdRurPJ = New VBLibrary.VB6FixedString(17)   ' 17 - OK - 104..120- Com.Prod.Rur.Pess.Jurid
      sfp12Observacoes = New VBLibrary.VB6FixedString(70)   ' 70 - OK - 121..190- Observações
      sfp12OutrInfProc = New VBLibrary.VB6FixedString(15)   ' 15 - OK - 191..205- Outras Infor - Processo
      sfp12OutrInfVara = New VBLibrary.VB6FixedString(5)   ' 05 - OK - 206..210- Vara
      sfp12OutrInfPerIn = New VBLibrary.VB6FixedString(6)   ' 06 - OK - 211..216- Per incio
      sfp12OutrInfPerFim = New VBLibrary.VB6FixedString(6)   ' 06 - OK - 217..222- Per Final
      sfp12CompValor = New VBLibrary.VB6FixedString(17)   ' 17 - OK - 223..239- Valor
      sfp12CompPerIn = New VBLibrary.VB6FixedString(6)   ' 06 - OK - 240..245- Per incio
      sfp12CompPerFim = New VBLibrary.VB6FixedString(6)   ' 06 - OK - 246..251- Per Final
      sfp12RecCompAntSeg = New VBLibrary.VB6FixedString(17)   ' 17 - OK - 252..268- Rec.Competição Anterior Valor Segurado
      sfp12RecCompAntEmp = New VBLibrary.VB6FixedString(17)   ' 17 - OK - 269..285- Rec.Competição Anterior Valor Empresa
      sfp12RecCompAntTerc = New VBLibrary.VB6FixedString(17)   ' 17 - OK - 286..302- Rec.Competição Anterior Valor Terceiros
      sfp12RecCompAntDedFPAS = New VBLibrary.VB6FixedString(17)   ' 17 - OK - 303..319- Rec.Competição Anterior Dedução FPAS
      sfp12RecCompAntPerIn = New VBLibrary.VB6FixedString(6)   ' 06 - OK - 320..325- Per incio
      sfp12RecCompAntPerFim = New VBLibrary.VB6FixedString(6)   ' 06 - OK - 326..331- Per Final
      sfp12Fill2 = New VBLibrary.VB6FixedString(28)   ' 28 - OK - 332..359- FILLER
      sfp12FinalLin = New VBLibrary.VB6FixedString(1)   ' 01 - OK - 360..360- Final Lin
   End Sub

   Public Function Clone() As TD_Sefip12
      ' Each field is cloned after the structure copy, so the returned record does not share field
      ' instances with this one. Every field declared above needs its own line.
      Dim result As TD_Sefip12 = Me
      result.sfp12TpReg = sfp12TpReg.Clone()
      result.sfp12TpInscr = sfp12TpInscr.Clone()
      result.sfp12NrInscr = sfp12NrInscr.Clone()
      result.sfp12Fill1 = sfp12Fill1.Clone()
      result.sfp12Ded13LicMat = sfp12Ded13LicMat.Clone()
      result.sfp12RecEvento = sfp12RecEvento.Clone()
      result.sfp12IdOrigemRec = sfp12IdOrigemRec.Clone()
      result.sfp12ComProdRurPF = sfp12ComProdRurPF.Clone()
      result.sfp12ComProdRurPJ = sfp12ComProdRurPJ.Clone()
      result.sfp12Observacoes = sfp12Observacoes.Clone()
      result.sfp12OutrInfProc = sfp12OutrInfProc.Clone()
      result.sfp12OutrInfVara = sfp12OutrInfVara.Clone()
      result.sfp12OutrInfPerIn = sfp12OutrInfPerIn.Clone()
      result.sfp12OutrInfPerFim = sfp12OutrInfPerFim.Clone()
      result.sfp12CompValor = sfp12CompValor.Clone()
      result.sfp12CompPerIn = sfp12CompPerIn.Clone()
      result.sfp12CompPerFim = sfp12CompPerFim.Clone()
      result.sfp12RecCompAntSeg = sfp12RecCompAntSeg.Clone()
      result.sfp12RecCompAntEmp = sfp12RecCompAntEmp.Clone()
      result.sfp12RecCompAntTerc = sfp12RecCompAntTerc.Clone()
      result.sfp12RecCompAntDedFPAS = sfp12RecCompAntDedFPAS.Clone()
      result.sfp12RecCompAntPerIn = sfp12RecCompAntPerIn.Clone()
      result.sfp12RecCompAntPerFim = sfp12RecCompAntPerFim.Clone()
      result.sfp12Fill2 = sfp12Fill2.Clone()
      result.sfp12FinalLin = sfp12FinalLin.Clone()
      Return result
   End Function

   ''' <summary>
   ''' The ICloneable result is a boxed copy that must be cast back to TD_Sefip12.
   ''' </summary>
   Private Function ICloneable_Clone() As Object Implements System.ICloneable.Clone
      Return Clone()
   End Function

End Structure 'TD_Sefip12
