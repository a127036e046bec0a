''' --------------------------------------------------------------------------------
''' <summary>
''' Declaração do registro 00 do SEFIP640
''' </summary>
''' --------------------------------------------------------------------------------
Friend Structure TD_Sefip00
   Implements System.ICloneable

   ''' <summary>
   ''' Record 00 has no inscription at columns 3..17. That span lies inside sfp00Fill1, and
   ''' sfp00TpResp and sfp00NrResp sit at 52..66 instead.
   ''' </summary>
   Dim sfp00TpReg As VBLibrary.VB6FixedString                               ' 02 - OK - 01..02  - Tp Reg
   ''' <summary>
   ''' 49 columns (3..51), so data starts at column 52, the same column as in records 10, 12, 13, 14
   ''' and 20.
   ''' </summary>
   Dim sfp00Fill1 As VBLibrary.VB6FixedString                               ' 49 - OK - 03..51  - Filler 1
   Dim sfp00TpResp As VBLibrary.VB6FixedString                              ' 01 - OK - 52..52  - Tp Resp
   Dim sfp00NrResp As VBLibrary.VB6FixedString                              ' 14 - OK - 53..66  - Nr Resp
   Dim sfp00EmpResp As VBLibrary.VB6FixedString                             ' 30 - OK - 67..96  - Emp Resp
   Dim sfp00Contato As VBLibrary.VB6FixedString                             ' 20 - OK - 97..116 - Contato
   Dim sfp00Lograd As VBLibrary.VB6FixedString                              ' 50 - OK - 117..166- Lograd
   Dim sfp00Bairro As VBLibrary.VB6FixedString                              ' 20 - OK - 167..186- Bairro
   Dim sfp00CdCep As VBLibrary.VB6FixedString                               ' 08 - OK - 187..194- Cd CEP
   Dim sfp00Cidade As VBLibrary.VB6FixedString                              ' 20 - OK - 195..214- Cidade
   Dim sfp00UF As VBLibrary.VB6FixedString                                  ' 02 - OK - 215..216- UF
   Dim sfp00Telef As VBLibrary.VB6FixedString                               ' 12 - OK - 217..228- Telefone
   Dim sfp00EMail As VBLibrary.VB6FixedString                               ' 60 - OK - 229..288- E-Mail
   Dim sfp00Compet As VBLibrary.VB6FixedString                              ' 06 - OK - 289..294- Competên
   Dim sfp00CodRec As VBLibrary.VB6FixedString                              ' 03 - OK - 295..297- Cod recolh
   Dim sfp00IdRecFgts As VBLibrary.VB6FixedString                           ' 01 - OK - 298..298- Id rec FGTS
   Dim sfp00DtRecFgts As VBLibrary.VB6FixedString                           ' 08 - OK - 299..306- Dt vec FGTS
   Dim sfp00IdRecGrps As VBLibrary.VB6FixedString                           ' 01 - OK - 307..307- Id rec GRPS
   Dim sfp00DtRecGrps As VBLibrary.VB6FixedString                           ' 08 - OK - 308..315- Dt rec GRPS
   ''' <summary>
   ''' This is the last data field, ending at 322. The filler after it is 359 - 322 = 37.
   ''' </summary>
   Dim sfp00IndiceRecGrps As VBLibrary.VB6FixedString                       ' 07 - OK - 316..322- indice rec GRPS
   Dim sfp00Fill2 As VBLibrary.VB6FixedString                               ' 37 - OK - 323..359- FILLER
   ''' <summary>
   ''' Always one column, always at 360. Every record in this layout keeps that position.
   ''' </summary>
   Dim sfp00FinalLin As VBLibrary.VB6FixedString                            ' 01 - OK - 360..360- Final Lin

   ''' <summary>
   ''' Structures cannot have a parameterless Sub New, so this flag exists only to run InitializeUDT
   ''' and is never read.
   ''' </summary>
   Public Sub New(ByVal dummyArg As Boolean)
      InitializeUDT()
   End Sub

   ''' <summary>
   ''' Each size must equal the width on the matching declaration. If the total drifts from 360,
   ''' sfp00FinalLin leaves the last column.
   ''' </summary>
   Public Sub InitializeUDT()
      sfp00TpReg = New VBLibrary.VB6FixedString(2)   ' 02 - OK - 01..02  - Tp Reg
      sfp00Fill1 = New VBLibrary.VB6FixedString(49)   ' 49 - OK - 03..51  - Filler 1
      sfp00TpResp = New VBLibrary.VB6FixedString(1)   ' 01 - OK - 52..52  - Tp Resp
      sfp00NrResp = New VBLibrary.VB6FixedString(14)   ' 14 - OK - 53..66  - Nr Resp
      sfp00EmpResp = New VBLibrary.VB6FixedString(30)   ' 30 - OK - 67..96  - Emp Resp
      sfp00Contato = New VBLibrary.VB6FixedString(20)   ' 20 - OK - 97..116 - Contato
      sfp00Lograd = New VBLibrary.VB6FixedString(50)   ' 50 - OK - 117..166- Lograd
      sfp00Bairro = New VBLibrary.VB6FixedString(20)   ' 20 - OK - 167..186- Bairro
      sfp00CdCep = New VBLibrary.VB6FixedString(8)   ' 08 - OK - 187..194- Cd CEP
      sfp00Cidade = New VBLibrary.VB6FixedString(20)   ' 20 - OK - 195..214- Cidade
      sfp00UF = New VBLibrary.VB6FixedString(2)   ' 02 - OK - 215..216- UF
      sfp00Telef = New VBLibrary.VB6FixedString(12)   ' 12 - OK - 217..228- Telefone
      sfp00EMail = New VBLibrary.VB6FixedString(60)   ' 60 - OK - 229..288- E-Mail
      sfp00Compet = New VBLibrary.VB6FixedString(6)   ' 06 - OK - 289..294- Compet
      sfp00CodRec = New VBLibrary.VB6FixedString(3)   ' 03 - OK - 295..297- Cod recolh
      sfp00IdRecFgts = New VBLibrary.VB6FixedString(1)   ' 01 - OK - 298..298- Id rec FGTS
      sfp00DtRecFgts = New VBLibrary.VB6FixedString(8)   ' 08 - OK - 299..306- Dt vec FGTS
      sfp00IdRecGrps = New VBLibrary.VB6FixedString(1)   ' 01 - OK - 307..307- Id rec GRPS
      sfp00DtRecGrps = New VBLibrary.VB6FixedString(8)   ' 08 - OK - 308..315- Dt rec GRPS
      sfp00IndiceRecGrps = New VBLibrary.VB6FixedString(7)   ' 07 - OK - 316..322- indice rec GRPS
      sfp00Fill2 = New VBLibrary.VB6FixedString(37)   ' 37 - OK - 323..359- FILLER
      sfp00FinalLin = New VBLibrary.VB6FixedString(1)   ' 01 - OK - 360..360- Final Lin
   End Sub

   Public Function Clone() As TD_Sefip00
      ' The structure copy is followed by a Clone of every field, so the returned record owns its
      ' own fields. A field left out here would keep whatever the plain assignment gave it.
      Dim result As TD_Sefip00 = Me
      result.sfp00TpReg = sfp00TpReg.Clone()
      result.sfp00Fill1 = sfp00Fill1.Clone()
      result.sfp00TpResp = sfp00TpResp.Clone()
      result.sfp00NrResp = sfp00NrResp.Clone()
      result.sfp00EmpResp = sfp00EmpResp.Clone()
      result.sfp00Contato = sfp00Contato.Clone()
      result.sfp00Lograd = sfp00Lograd.Clone()
      result.sfp00Bairro = sfp00Bairro.Clone()
      result.sfp00CdCep = sfp00CdCep.Clone()
      result.sfp00Cidade = sfp00Cidade.Clone()
      result.sfp00UF = sfp00UF.Clone()
      result.sfp00Telef = sfp00Telef.Clone()
      result.sfp00EMail = sfp00EMail.Clone()
      result.sfp00Compet = sfp00Compet.Clone()
      result.sfp00CodRec = sfp00CodRec.Clone()
      result.sfp00IdRecFgts = sfp00IdRecFgts.Clone()
      result.sfp00DtRecFgts = sfp00DtRecFgts.Clone()
      result.sfp00IdRecGrps = sfp00IdRecGrps.Clone()
      result.sfp00DtRecGrps = sfp00DtRecGrps.Clone()
      result.sfp00IndiceRecGrps = sfp00IndiceRecGrps.Clone()
      result.sfp00Fill2 = sfp00Fill2.Clone()
      result.sfp00FinalLin = sfp00FinalLin.Clone()
      Return result
   End Function

   ''' <summary>
   ''' The boxed copy returned through ICloneable must be cast back to TD_Sefip00.
   ''' </summary>
   Private Function ICloneable_Clone() As Object Implements System.ICloneable.Clone
      Return Clone()
   End Function

End Structure 'TD_Sefip00
