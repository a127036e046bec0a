''' --------------------------------------------------------------------------------
''' <summary>
''' Declaração do Registro TIPO 13 SEFIP640
''' </summary>
''' --------------------------------------------------------------------------------
Friend Structure TD_Sefip13
   Implements System.ICloneable

   ' Campos de acordo com o LAY OUT
   Dim sfp13TpReg As VBLibrary.VB6FixedString                               ' 02 - OK - 01..02  - Tp Reg
   ''' <summary>
   ''' Columns 1..17 follow the same layout as records 10, 12, 14, 20 and 32.
   ''' </summary>
   Dim sfp13TpInscr As VBLibrary.VB6FixedString                             ' 01 - OK - 03..03  - Tp Insc
   Dim sfp13NrInscr As VBLibrary.VB6FixedString                             ' 14 - OK - 04..17  - Nr. Insc
   Dim sfp13Fill1 As VBLibrary.VB6FixedString                               ' 34 - OK - 18..51  - FILLER
   ''' <summary>
   ''' Data starts at 52, after the shared 34-column filler. This field and sfp13DtAdm sit at the
   ''' same columns as in record 14.
   ''' </summary>
   Dim sfp13NrFun As VBLibrary.VB6FixedString                               ' 11 - OK - 52..62  - Nr da pres fun
   Dim sfp13DtAdm As VBLibrary.VB6FixedString                               ' 08 - OK - 63..70  - Data Admis
   Dim sfp13MtFun As VBLibrary.VB6FixedString                               ' 11 - OK - 71..81  - Matric
   Dim sfp13NCart As VBLibrary.VB6FixedString                               ' 07 - OK - 82..88  - N da carteira
   Dim sfp13SCart As VBLibrary.VB6FixedString                               ' 05 - OK - 89..93  - Série da cart
   ''' <summary>
   ''' 40 columns, against 70 for sfp32NoFun. A name that fills record 32 has fewer columns here.
   ''' </summary>
   Dim sfp13NoFun As VBLibrary.VB6FixedString                               ' 40 - OK - 94..133 - Nome
   Dim sfp13CatTrab As VBLibrary.VB6FixedString                             ' 02 - OK - 134..135- Cat Trab
   Dim sfp13CdEmp As VBLibrary.VB6FixedString                               ' 14 - OK - 136..149- CdEmp
   Dim sfp13CdFun As VBLibrary.VB6FixedString                               ' 11 - OK - 150..160- CdFun
   Dim sfp13CdAlt As VBLibrary.VB6FixedString                               ' 03 - OK - 161..163- CdAlt
   Dim sfp13NvCon As VBLibrary.VB6FixedString                               ' 40 - OK - 164..203- NvCon
   ''' <summary>
   ''' 156 = 359 - 203, where 203 is the end of sfp13NvCon.
   ''' </summary>
   Dim sfp13Fill2 As VBLibrary.VB6FixedString                               ' 156- OK - 204..359- FILLER
   Dim sfp13FinalLin As VBLibrary.VB6FixedString                            ' 01 - OK - 360..360- Final Lin

   ''' <summary>
   ''' Only runs InitializeUDT. The argument is ignored and exists because structures cannot have a
   ''' parameterless Sub New.
   ''' </summary>
   Public Sub New(ByVal dummyArg As Boolean)
      InitializeUDT()
   End Sub

   ''' <summary>
   ''' The sizes must equal the declared widths, which total 360.
   ''' </summary>
   Public Sub InitializeUDT()
      sfp13TpReg = New VBLibrary.VB6FixedString(2)   ' 02 - OK - 01..02  - Tp Reg
      sfp13TpInscr = New VBLibrary.VB6FixedString(1)   ' 01 - OK - 03..03  - Tp Insc
      sfp13NrInscr = New VBLibrary.VB6FixedString(14)   ' 14 - OK - 04..17  - Nr. Insc
      sfp13Fill1 = New VBLibrary.VB6FixedString(34)   ' 34 - OK - 18..51  - FILLER
      sfp13NrFun = New VBLibrary.VB6FixedString(11)   ' 11 - OK - 52..62  - Nr da pres fun
      sfp13DtAdm = New VBLibrary.VB6FixedString(8)   ' 08 - OK - 63..70  - Data Admis
      sfp13MtFun = New VBLibrary.VB6FixedString(11)   ' 11 - OK - 71..81  - Matric
      sfp13NCart = New VBLibrary.VB6FixedString(7)   ' 07 - OK - 82..88  - N da carteira
      sfp13SCart = New VBLibrary.VB6FixedString(5)   ' 05 - OK - 89..93  - Série da cart
      sfp13NoFun = New VBLibrary.VB6FixedString(40)   ' 40 - OK - 94..133 - Nome
      sfp13CatTrab = New VBLibrary.VB6FixedString(2)   ' 02 - OK - 134..135- Cat Trab
      sfp13CdEmp = New VBLibrary.VB6FixedString(14)   ' 14 - OK - 136..149- CdEmp
      sfp13CdFun = New VBLibrary.VB6FixedString(11)   ' 11 - OK - 150..160- CdFun
      sfp13CdAlt = New VBLibrary.VB6FixedString(3)   ' 03 - OK - 161..163- CdAlt
      sfp13NvCon = New VBLibrary.VB6FixedString(40)   ' 40 - OK - 164..203- NvCon
      sfp13Fill2 = New VBLibrary.VB6FixedString(156)   ' 156- OK - 204..359- FILLER
      sfp13FinalLin = New VBLibrary.VB6FixedString(1)   ' 01 - OK - 360..360- Final Lin
   End Sub

   Public Function Clone() As TD_Sefip13
      ' The structure copy is followed by a Clone of each field, so the result owns its own field
      ' instances. Add a line for any new field.
      Dim result As TD_Sefip13 = Me
      result.sfp13TpReg = sfp13TpReg.Clone()
      result.sfp13TpInscr = sfp13TpInscr.Clone()
      result.sfp13NrInscr = sfp13NrInscr.Clone()
      result.sfp13Fill1 = sfp13Fill1.Clone()
      result.sfp13NrFun = sfp13NrFun.Clone()
      result.sfp13DtAdm = sfp13DtAdm.Clone()
      result.sfp13MtFun = sfp13MtFun.Clone()
      result.sfp13NCart = sfp13NCart.Clone()
      result.sfp13SCart = sfp13SCart.Clone()
      result.sfp13NoFun = sfp13NoFun.Clone()
      result.sfp13CatTrab = sfp13CatTrab.Clone()
      result.sfp13CdEmp = sfp13CdEmp.Clone()
      result.sfp13CdFun = sfp13CdFun.Clone()
      result.sfp13CdAlt = sfp13CdAlt.Clone()
      result.sfp13NvCon = sfp13NvCon.Clone()
      result.sfp13Fill2 = sfp13Fill2.Clone()
      result.sfp13FinalLin = sfp13FinalLin.Clone()
      Return result
   End Function

   Private Function ICloneable_Clone() As Object Implements System.ICloneable.Clone
      Return Clone()
   End Function

End Structure 'TD_Sefip13
