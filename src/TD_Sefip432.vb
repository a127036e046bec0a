''' --------------------------------------------------------------------------------
''' <summary>
''' Estrutura do registro 32
''' </summary>
''' --------------------------------------------------------------------------------
Friend Structure TD_Sefip432
   Implements System.ICloneable

   ''' <summary>
   ''' Fields are declared in column order. The widths add up to 360 and must match the sizes passed
   ''' in InitializeUDT.
   ''' </summary>
   Dim sfp32TpReg As VBLibrary.VB6FixedString                               ' 02 - OK - 01..02  - Tp Reg
   Dim sfp32TpInscr As VBLibrary.VB6FixedString                             ' 01 - OK - 03..03  - Tp Insc
   ''' <summary>
   ''' Columns 1..17 match records 10, 12, 13, 14 and 20. Unlike those, the Tom pair follows at
   ''' 18..32 with no filler, so sfp32NrFun starts at column 33.
   ''' </summary>
   Dim sfp32NrInscr As VBLibrary.VB6FixedString                             ' 14 - OK - 04..17  - Nr. Insc
   Dim sfp32TpInscrTom As VBLibrary.VB6FixedString                          ' 01 - OK - 18..18  - Tp Isc Tom
   Dim sfp32NrInscrTom As VBLibrary.VB6FixedString                          ' 14 - OK - 19..32  - Nr Inscr Tom
   Dim sfp32NrFun As VBLibrary.VB6FixedString                               ' 11 - OK - 33..43  - Nr Fun
   Dim sfp32DtAdm As VBLibrary.VB6FixedString                               ' 08 - OK - 44..51  - Dt Adm
   Dim sfp32CatTrab As VBLibrary.VB6FixedString                             ' 02 - OK - 52..53  - Cat Trab
   Dim sfp32NoFun As VBLibrary.VB6FixedString                               ' 70 - OK - 54..123 - Nm Fun
   Dim sfp32CodMov As VBLibrary.VB6FixedString                              ' 02 - OK - 124..125 - Cod Mov
   Dim sfp32DtMov As VBLibrary.VB6FixedString                               ' 08 - OK - 126..133 - Dt Mov
   Dim sfp32IdRecFGTS As VBLibrary.VB6FixedString                           ' 01 - OK - 134..134 - Id Rec FGTS
   ''' <summary>
   ''' The filler covers what the data fields leave before column 360: 359 - 134 = 225. If a field
   ''' gets wider, this must shrink by the same amount.
   ''' </summary>
   Dim sfp32Fill2 As VBLibrary.VB6FixedString                               ' 225- OK - 135..359 - FILLER
   Dim sfp32FinalLin As VBLibrary.VB6FixedString                            ' 01 - OK - 360..360 - Final Lin

   ''' <summary>
   ''' A structure cannot declare a parameterless Sub New, so this argument only exists to reach
   ''' InitializeUDT, and its value is ignored. A record built any other way skips the sizing below.
   ''' </summary>
   Public Sub New(ByVal dummyArg As Boolean)
      InitializeUDT()
   End Sub

   Public Sub InitializeUDT()
      sfp32TpReg = New VBLibrary.VB6FixedString(2)   ' 02 - OK - 01..02  - Tp Reg
      sfp32TpInscr = New VBLibrary.VB6FixedString(1)   ' 01 - OK - 03..03  - Tp Insc
      sfp32NrInscr = New VBLibrary.VB6FixedString(14)   ' 14 - OK - 04..17  - Nr. Insc
      sfp32TpInscrTom = New VBLibrary.VB6FixedString(1)   ' 01 - OK - 18..18  - Tp Isc Tom
      sfp32NrInscrTom = New VBLibrary.VB6FixedString(14)   ' 14 - OK - 19..32  - Nr Inscr Tom
      sfp32NrFun = New VBLibrary.VB6FixedString(11)   ' 11 - OK - 33..43  - Nr Fun
      sfp32DtAdm = New VBLibrary.VB6FixedString(8)   ' 08 - OK - 44..51  - Dt Adm
      sfp32CatTrab = New VBLibrary.VB6FixedString(2)   ' 02 - OK - 52..53  - Cat Trab
      sfp32NoFun = New VBLibrary.VB6FixedString(70)   ' 70 - OK - 54..123 - Nm Fun
      sfp32CodMov = New VBLibrary.VB6FixedString(2)   ' 02 - OK - 124..125 - Cod Mov
      sfp32DtMov = New VBLibrary.VB6FixedString(8)   ' 08 - OK - 126..133 - Dt Mov
      sfp32IdRecFGTS = New VBLibrary.VB6FixedString(1)   ' 01 - OK - 134..134 - Id Rec FGTS
      sfp32Fill2 = New VBLibrary.VB6FixedString(225)   ' 225- OK - 135..359 - FILLER
      sfp32FinalLin = New VBLibrary.VB6FixedString(1)   ' 01 - OK - 360..360 - Final Lin

   End Sub

   Public Function Clone() As TD_Sefip432
      ' Assigning Me copies the structure. Each field is then replaced by its own Clone, so the
      ' result does not share field instances with this record. Any new field needs a line here
      ' too.
      Dim result As TD_Sefip432 = Me
      result.sfp32TpReg = sfp32TpReg.Clone()
      result.sfp32TpInscr = sfp32TpInscr.Clone()
      result.sfp32NrInscr = sfp32NrInscr.Clone()
      result.sfp32TpInscrTom = sfp32TpInscrTom.Clone()
      result.sfp32NrInscrTom = sfp32NrInscrTom.Clone()
      result.sfp32NrFun = sfp32NrFun.Clone()
      result.sfp32DtAdm = sfp32DtAdm.Clone()
      result.sfp32CatTrab = sfp32CatTrab.Clone()
      result.sfp32NoFun = sfp32NoFun.Clone()
      result.sfp32CodMov = sfp32CodMov.Clone()
      result.sfp32DtMov = sfp32DtMov.Clone()
      result.sfp32IdRecFGTS = sfp32IdRecFGTS.Clone()
      result.sfp32Fill2 = sfp32Fill2.Clone()
      result.sfp32FinalLin = sfp32FinalLin.Clone()
      Return result
   End Function

   Private Function ICloneable_Clone() As Object Implements System.ICloneable.Clone
      Return Clone()
   End Function

End Structure 'TD_Sefip432
