''' --------------------------------------------------------------------------------
''' <summary>
''' Declaração do Registro TIPO 14 SEFIP640
''' </summary>
''' --------------------------------------------------------------------------------
Friend Structure TD_Sefip14
   Implements System.ICloneable

   ' Campos de acordo com o LAY OUT
   Dim sfp14TpReg As VBLibrary.VB6FixedString                               ' 02 - OK - 01..02  - Tp Reg
   ''' <summary>
   ''' Columns 1..17 match the other records. The fields from 52..70 match record 13.
   ''' </summary>
   Dim sfp14TpInscr As VBLibrary.VB6FixedString                             ' 01 - OK - 03..03  - Tp Insc
   Dim sfp14NrInscr As VBLibrary.VB6FixedString                             ' 14 - OK - 04..17  - Nr. Insc
   Dim sfp14Fill1 As VBLibrary.VB6FixedString                               ' 34 - OK - 18..51  - FILLER
   Dim sfp14NrFun As VBLibrary.VB6FixedString                               ' 11 - OK - 52..62  - Nr da pres fun
   Dim sfp14DtAdm As VBLibrary.VB6FixedString                               ' 08 - OK - 63..70  - Data Admis
   ''' <summary>
   ''' From here on the order differs from record 13. The name comes before sfp14CatTrab, sfp14NCart
   ''' and sfp14SCart, so the two layouts cannot be filled in the same field order.
   ''' </summary>
   Dim sfp14NoFun As VBLibrary.VB6FixedString                               ' 40 - OK - 71..110 - Nome
   Dim sfp14CatTrab As VBLibrary.VB6FixedString                             ' 02 - OK - 111..112- Cat Trab
   Dim sfp14NCart As VBLibrary.VB6FixedString                               ' 07 - OK - 113..119- N da carteira
   Dim sfp14SCart As VBLibrary.VB6FixedString                               ' 05 - OK - 120..124- Série da cart
   Dim sfp14Ender As VBLibrary.VB6FixedString                               ' 50 - OK - 125..174- Endereço
   Dim sfp14Bairr As VBLibrary.VB6FixedString                               ' 20 - OK - 175..194- Bairro
   Dim sfp14CdCep As VBLibrary.VB6FixedString                               ' 08 - OK - 195..202- CEP
   Dim sfp14Cidad As VBLibrary.VB6FixedString                               ' 20 - OK - 203..222- Cidade
   Dim sfp14Estad As VBLibrary.VB6FixedString                               ' 02 - OK - 223..224- Estado
   ''' <summary>
   ''' 135 = 359 - 224, where 224 is the end of sfp14Estad.
   ''' </summary>
   Dim sfp14Fill2 As VBLibrary.VB6FixedString                               ' 135- OK - 225..359- FILLER
   Dim sfp14FinalLin As VBLibrary.VB6FixedString                            ' 01 - OK - 360..360- Final Lin

   ''' <summary>
   ''' The flag is never read. It exists only because a structure cannot declare a parameterless Sub
   ''' New.
   ''' </summary>
   Public Sub New(ByVal dummyArg As Boolean)
      InitializeUDT()
   End Sub

   ''' <summary>
   ''' The widths here total 360 and must match the declarations above.
   ''' </summary>
   Public Sub InitializeUDT()
      sfp14TpReg = New VBLibrary.VB6FixedString(2)   ' 02 - OK - 01..02  - Tp Reg
      sfp14TpInscr = New VBLibrary.VB6FixedString(1)   ' 01 - OK - 03..03  - Tp Insc
      sfp14NrInscr = New VBLibrary.VB6FixedString(14)   ' 14 - OK - 04..17  - Nr. Insc
      sfp14Fill1 = New VBLibrary.VB6FixedString(34)   ' 34 - OK - 18..51  - FILLER
      sfp14NrFun = New VBLibrary.VB6FixedString(11)   ' 11 - OK - 52..62  - Nr da pres fun
      sfp14DtAdm = New VBLibrary.VB6FixedString(8)   ' 08 - OK - 63..70  - Data Admis
      sfp14NoFun = New VBLibrary.VB6FixedString(40)   ' 40 - OK - 71..110 - Nome
      sfp14CatTrab = New VBLibrary.VB6FixedString(2)   ' 02 - OK - 111..112- Cat Trab
      sfp14NCart = New VBLibrary.VB6FixedString(7)   ' 07 - OK - 113..119- N da carteira
      sfp14SCart = New VBLibrary.VB6FixedString(5)   ' 05 - OK - 120..124- Série da cart
      sfp14Ender = New VBLibrary.VB6FixedString(50)   ' 50 - OK - 125..174- Endereço
      sfp14Bairr = New VBLibrary.VB6FixedString(20)   ' 20 - OK - 175..194- Bairro
      sfp14CdCep = New VBLibrary.VB6FixedString(8)   ' 08 - OK - 195..202- CEP
      sfp14Cidad = New VBLibrary.VB6FixedString(20)   ' 20 - OK - 203..222- Cidade
      sfp14Estad = New VBLibrary.VB6FixedString(2)   ' 02 - OK - 223..224- Estado
      sfp14Fill2 = New VBLibrary.VB6FixedString(135)   ' 135- OK - 225..359- FILLER
      sfp14FinalLin = New VBLibrary.VB6FixedString(1)   ' 01 - OK - 360..360- Final Lin
   End Sub

   Public Function Clone() As TD_Sefip14
      ' After the structure copy, each field is replaced by its own Clone, so nothing is shared
      ' with Me. A new field needs a line here.
      Dim result As TD_Sefip14 = Me
      result.sfp14TpReg = sfp14TpReg.Clone()
      result.sfp14TpInscr = sfp14TpInscr.Clone()
      result.sfp14NrInscr = sfp14NrInscr.Clone()
      result.sfp14Fill1 = sfp14Fill1.Clone()
      result.sfp14NrFun = sfp14NrFun.Clone()
      result.sfp14DtAdm = sfp14DtAdm.Clone()
      result.sfp14NoFun = sfp14NoFun.Clone()
      result.sfp14CatTrab = sfp14CatTrab.Clone()
      result.sfp14NCart = sfp14NCart.Clone()
      result.sfp14SCart = sfp14SCart.Clone()
      result.sfp14Ender = sfp14Ender.Clone()
      result.sfp14Bairr = sfp14Bairr.Clone()
      result.sfp14CdCep = sfp14CdCep.Clone()
      result.sfp14Cidad = sfp14Cidad.Clone()
      result.sfp14Estad = sfp14Estad.Clone()
      result.sfp14Fill2 = sfp14Fill2.Clone()
      result.sfp14FinalLin = sfp14FinalLin.Clone()
      Return result
   End Function

   Private Function ICloneable_Clone() As Object Implements System.ICloneable.Clone
      Return Clone()
   End Function

End Structure 'TD_Sefip14
