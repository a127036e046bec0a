''' --------------------------------------------------------------------------------
''' <summary>
''' Estrutura do registro 90
''' </summary>
''' --------------------------------------------------------------------------------
Friend Structure TD_Sefip490
   Implements System.ICloneable

   ''' <summary>
   ''' Widths 2 + 51 + 306 + 1 add up to the 360 columns in the ranges, and InitializeUDT gives each
   ''' field the same size, so a changed width must keep that total and shift later ranges.
   ''' </summary>
   Dim sfp90TpReg As VBLibrary.VB6FixedString                               ' 02 - OK - 01..02  - Tp Reg
   Dim sfp90MarcaFin As VBLibrary.VB6FixedString                            ' 51 - OK - 03..53  - Marca Final
   Dim sfp90Fill2 As VBLibrary.VB6FixedString                               ' 306- OK - 54..359 - FILLER
   Dim sfp90FinalLin As VBLibrary.VB6FixedString                            ' 01 - OK - 360..360 - Final Lin

   ''' <summary>
   ''' dummyArg is ignored, since a Structure cannot declare a parameterless constructor; without
   ''' this overload or InitializeUDT, the fields stay Nothing.
   ''' </summary>
   Public Sub New(ByVal dummyArg As Boolean)
      InitializeUDT()
   End Sub

   Public Sub InitializeUDT()
      sfp90TpReg = New VBLibrary.VB6FixedString(2)   ' 02 - OK - 01..02  - Tp Reg
      sfp90MarcaFin = New VBLibrary.VB6FixedString(51)   ' 51 - OK - 03..53  - Marca Final
      sfp90Fill2 = New VBLibrary.VB6FixedString(306)   ' 306- OK - 54..359 - FILLER
      sfp90FinalLin = New VBLibrary.VB6FixedString(1)   ' 01 - OK - 360..360 - Final Lin

   End Sub

   Public Function Clone() As TD_Sefip490
      ' Assigning Me copies the structure; each field is then replaced by its own Clone, so the
      ' copy keeps separate field instances.
      Dim result As TD_Sefip490 = Me
      result.sfp90TpReg = sfp90TpReg.Clone()
      result.sfp90MarcaFin = sfp90MarcaFin.Clone()
      result.sfp90Fill2 = sfp90Fill2.Clone()
      result.sfp90FinalLin = sfp90FinalLin.Clone()
      Return result
   End Function

   Private Function ICloneable_Clone() As Object Implements System.ICloneable.Clone
      Return Clone()
   End Function
End Structure 'TD_Sefip490
