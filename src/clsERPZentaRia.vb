' Declares fixed-width record layouts as structures whose fields are VB6FixedString objects, each
' created with the length passed in InitializeUDT. Every structure follows one pattern. The
' Boolean-argument constructor calls InitializeUDT to create each field at its length. Clone
' copies the structure value and then replaces each field with that field's own Clone result, and
' ICloneable.Clone returns the same copy boxed as Object. Taking fields in declaration order, the
' lengths add up to the record width: 250 for each TD_Remag type, 72, 401 and 113 for the TD_InNor
' types, 105 for TD_MovFinanceiro, 681 for CST0036 and 200 for each CST0104 layout.
Option Strict Off
Option Explicit On

Imports VBLibrary

#Region "Estruturas utilizadas pelo ERP Contábil"

''' <summary>
''' Field lengths sum to 250 (1+14+25+11+11+7+5+6+50+20+8+20+2+38+1+14+11+6). TD_Remag8 and
''' TD_Remag9 are also 250 wide, so a length change here breaks that match.
''' </summary>
Friend Structure TD_Remag4
    Implements ICloneable

    Public rem4CdReg As VB6FixedString ' Tamanho : 1
    ''' <summary>
    ''' Taken in declaration order, rem4CdReg covers column 1 and rem4CdEmp columns 2-15, the same
    ''' columns as rem8CdReg and rem8CdEmp in TD_Remag8.
    ''' </summary>
    Public rem4CdEmp As VB6FixedString ' Tamanho : 14
    Public rem4Livre As VB6FixedString ' Tamanho : 25
    Public rem4CdFun As VB6FixedString ' Tamanho : 11
    Public rem4MtFun As VB6FixedString ' Tamanho : 11
    Public rem4NCart As VB6FixedString ' Tamanho : 7
    Public rem4SCart As VB6FixedString ' Tamanho : 5
    Public rem4DtAdm As VB6FixedString ' Tamanho : 6
    ''' <summary>
    ''' At 50 characters this is the widest field of the record, covering columns 81-130 after the
    ''' 80 characters of the fields above it.
    ''' </summary>
    Public rem4Ender As VB6FixedString ' Tamanho : 50
    Public rem4Bairr As VB6FixedString ' Tamanho : 20
    Public rem4CdCep As VB6FixedString ' Tamanho : 8
    Public rem4Cidad As VB6FixedString ' Tamanho : 20
    Public rem4Estad As VB6FixedString ' Tamanho : 2
    Public rem4Fill2 As VB6FixedString ' Tamanho : 38
    ''' <summary>
    ''' Lands on column 219, with rem4NrIns at 220-233, matching rem8TpIns and rem8NrIns in
    ''' TD_Remag8.
    ''' </summary>
    Public rem4TpIns As VB6FixedString ' Tamanho : 1
    Public rem4NrIns As VB6FixedString ' Tamanho : 14
    Public rem4NrFun As VB6FixedString ' Tamanho : 11
    ''' <summary>
    ''' Last six columns, 245-250, the same span as rem8NrSeq and rem9NrSeq.
    ''' </summary>
    Public rem4NrSeq As VB6FixedString ' Tamanho : 6

    ''' <summary>
    ''' The Boolean is never read; it only gives the structure a constructor with a parameter. A
    ''' TD_Remag4 declared with Dim or created without an argument never runs InitializeUDT and
    ''' keeps every field at its default value.
    ''' </summary>
    Public Sub New(ByVal dummyArg As Boolean)
        InitializeUDT()
    End Sub

    ''' <summary>
    ''' Each length here has to match its field's Tamanho comment; changing one moves the start
    ''' column of every later field, e.g. widening rem4Ender from 50 to 51 pushes rem4NrSeq to
    ''' 246-251. Calling this again assigns a new object to every field, so whatever the fields held
    ''' before is no longer referenced by this structure.
    ''' </summary>
    Public Sub InitializeUDT()
        rem4CdReg = New VB6FixedString(1)
        rem4CdEmp = New VB6FixedString(14)
        rem4Livre = New VB6FixedString(25)
        rem4CdFun = New VB6FixedString(11)
        rem4MtFun = New VB6FixedString(11)
        rem4NCart = New VB6FixedString(7)
        rem4SCart = New VB6FixedString(5)
        rem4DtAdm = New VB6FixedString(6)
        rem4Ender = New VB6FixedString(50)
        rem4Bairr = New VB6FixedString(20)
        rem4CdCep = New VB6FixedString(8)
        rem4Cidad = New VB6FixedString(20)
        rem4Estad = New VB6FixedString(2)
        rem4Fill2 = New VB6FixedString(38)
        rem4TpIns = New VB6FixedString(1)
        rem4NrIns = New VB6FixedString(14)
        rem4NrFun = New VB6FixedString(11)
        rem4NrSeq = New VB6FixedString(6)
    End Sub

    ''' <summary>
    ''' Assigning Me copies the structure value, which would leave each field referring to the same
    ''' object as the source. Each field is therefore swapped for its own Clone result. A field
    ''' added to the structure without a line here keeps the plain copy taken from Me.
    ''' </summary>
    Public Function Clone() As TD_Remag4
        Clone = Me
        Clone.rem4CdReg = rem4CdReg.Clone()
        Clone.rem4CdEmp = rem4CdEmp.Clone()
        Clone.rem4Livre = rem4Livre.Clone()
        Clone.rem4CdFun = rem4CdFun.Clone()
        Clone.rem4MtFun = rem4MtFun.Clone()
        Clone.rem4NCart = rem4NCart.Clone()
        Clone.rem4SCart = rem4SCart.Clone()
        Clone.rem4DtAdm = rem4DtAdm.Clone()
        Clone.rem4Ender = rem4Ender.Clone()
        Clone.rem4Bairr = rem4Bairr.Clone()
        Clone.rem4CdCep = rem4CdCep.Clone()
        Clone.rem4Cidad = rem4Cidad.Clone()
        Clone.rem4Estad = rem4Estad.Clone()
        Clone.rem4Fill2 = rem4Fill2.Clone()
        Clone.rem4TpIns = rem4TpIns.Clone()
        Clone.rem4NrIns = rem4NrIns.Clone()
        Clone.rem4NrFun = rem4NrFun.Clone()
        Clone.rem4NrSeq = rem4NrSeq.Clone()
    End Function

    ''' <summary>
    ''' Explicit ICloneable implementation that boxes the typed Clone result, so callers holding an
    ''' ICloneable receive the same copy as callers of Clone.
    ''' </summary>
    Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
        Return Clone()
    End Function
End Structure

''' <summary>
''' Sums to 250 (1+14+7+16+16+16+7+7+134+1+14+11+6), keeping it the same width as TD_Remag4 and
''' TD_Remag9.
''' </summary>
Friend Structure TD_Remag8
    Implements ICloneable

    Public rem8CdReg As VB6FixedString ' Tamanho : 1
    Public rem8CdEmp As VB6FixedString ' Tamanho : 14
    ''' <summary>
    ''' Columns 16-22. The 7-character width matches rem8QtTp3, rem8QtTp4 and each rem9Tipo field.
    ''' </summary>
    Public rem8QtTp2 As VB6FixedString ' Tamanho : 7
    ''' <summary>
    ''' Columns 23-38, with rem8Vlr13 at 39-54 and rem8VlJam at 55-70. TD_Remag9 has fields with the
    ''' same suffixes and width at columns 51-98.
    ''' </summary>
    Public rem8VlDep As VB6FixedString ' Tamanho : 16
    Public rem8Vlr13 As VB6FixedString ' Tamanho : 16
    Public rem8VlJam As VB6FixedString ' Tamanho : 16
    Public rem8QtTp3 As VB6FixedString ' Tamanho : 7
    Public rem8QtTp4 As VB6FixedString ' Tamanho : 7
    ''' <summary>
    ''' Filler of 134 characters, columns 85-218. It ends where rem4Fill2 in TD_Remag4 ends, so
    ''' rem8TpIns starts on column 219.
    ''' </summary>
    Public rem8Fill1 As VB6FixedString ' Tamanho : 134
    Public rem8TpIns As VB6FixedString ' Tamanho : 1
    Public rem8NrIns As VB6FixedString ' Tamanho : 14
    ''' <summary>
    ''' Columns 234-244, the span taken by rem4NrFun in TD_Remag4.
    ''' </summary>
    Public rem8Fill2 As VB6FixedString ' Tamanho : 11
    Public rem8NrSeq As VB6FixedString ' Tamanho : 6

    ''' <summary>
    ''' Same unused-argument constructor as TD_Remag4; without it every field stays at its default
    ''' value.
    ''' </summary>
    Public Sub New(ByVal dummyArg As Boolean)
        InitializeUDT()
    End Sub

    ''' <summary>
    ''' Lengths follow the Tamanho comments; their total of 250 must stay equal to the other
    ''' TD_Remag layouts.
    ''' </summary>
    Public Sub InitializeUDT()
        rem8CdReg = New VB6FixedString(1)
        rem8CdEmp = New VB6FixedString(14)
        rem8QtTp2 = New VB6FixedString(7)
        rem8VlDep = New VB6FixedString(16)
        rem8Vlr13 = New VB6FixedString(16)
        rem8VlJam = New VB6FixedString(16)
        rem8QtTp3 = New VB6FixedString(7)
        rem8QtTp4 = New VB6FixedString(7)
        rem8Fill1 = New VB6FixedString(134)
        rem8TpIns = New VB6FixedString(1)
        rem8NrIns = New VB6FixedString(14)
        rem8Fill2 = New VB6FixedString(11)
        rem8NrSeq = New VB6FixedString(6)
    End Sub

    ''' <summary>
    ''' Value copy followed by a per-field Clone. The list must stay in step with InitializeUDT so
    ''' that no field of the copy keeps referring to the source's object.
    ''' </summary>
    Public Function Clone() As TD_Remag8
        Clone = Me
        Clone.rem8CdReg = rem8CdReg.Clone()
        Clone.rem8CdEmp = rem8CdEmp.Clone()
        Clone.rem8QtTp2 = rem8QtTp2.Clone()
        Clone.rem8VlDep = rem8VlDep.Clone()
        Clone.rem8Vlr13 = rem8Vlr13.Clone()
        Clone.rem8VlJam = rem8VlJam.Clone()
        Clone.rem8QtTp3 = rem8QtTp3.Clone()
        Clone.rem8QtTp4 = rem8QtTp4.Clone()
        Clone.rem8Fill1 = rem8Fill1.Clone()
        Clone.rem8TpIns = rem8TpIns.Clone()
        Clone.rem8NrIns = rem8NrIns.Clone()
        Clone.rem8Fill2 = rem8Fill2.Clone()
        Clone.rem8NrSeq = rem8NrSeq.Clone()
    End Function

    ''' <summary>
    ''' Boxes the typed copy for callers that use ICloneable.
    ''' </summary>
    Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
        Return Clone()
    End Function
End Structure

''' <summary>
''' 250 wide: 1 + 7×7 + 3×16 + 120 + 26 + 6.
''' </summary>
Friend Structure TD_Remag9
    Implements ICloneable

    Public rem9CdReg As VB6FixedString ' Tamanho : 1
    ''' <summary>
    ''' The seven rem9Tipo fields are 7 characters each and together fill columns 2-50, directly
    ''' after rem9CdReg.
    ''' </summary>
    Public rem9Tipo0 As VB6FixedString ' Tamanho : 7
    Public rem9Tipo1 As VB6FixedString ' Tamanho : 7
    Public rem9Tipo2 As VB6FixedString ' Tamanho : 7
    Public rem9Tipo3 As VB6FixedString ' Tamanho : 7
    Public rem9Tipo4 As VB6FixedString ' Tamanho : 7
    Public rem9Tipo8 As VB6FixedString ' Tamanho : 7
    Public rem9Tipo9 As VB6FixedString ' Tamanho : 7
    ''' <summary>
    ''' Columns 51-66, followed by rem9Vlr13 at 67-82 and rem9VlJam at 83-98. These are different
    ''' columns from the same-named fields in TD_Remag8 (23-70).
    ''' </summary>
    Public rem9VlDep As VB6FixedString ' Tamanho : 16
    Public rem9Vlr13 As VB6FixedString ' Tamanho : 16
    Public rem9VlJam As VB6FixedString ' Tamanho : 16
    ''' <summary>
    ''' Filler at columns 99-218, with rem9Fill2 at 219-244. Together they span the columns that
    ''' hold rem8TpIns, rem8NrIns and rem8Fill2 in TD_Remag8.
    ''' </summary>
    Public rem9Fill1 As VB6FixedString ' Tamanho : 120
    Public rem9Fill2 As VB6FixedString ' Tamanho : 26
    ''' <summary>
    ''' Columns 245-250, aligned with the rem4NrSeq and rem8NrSeq fields.
    ''' </summary>
    Public rem9NrSeq As VB6FixedString ' Tamanho : 6

    Public Sub New(ByVal dummyArg As Boolean)
        InitializeUDT()
    End Sub

    ''' <summary>
    ''' The lengths total 250; shortening one without widening another shortens the whole record.
    ''' </summary>
    Public Sub InitializeUDT()
        rem9CdReg = New VB6FixedString(1)
        rem9Tipo0 = New VB6FixedString(7)
        rem9Tipo1 = New VB6FixedString(7)
        rem9Tipo2 = New VB6FixedString(7)
        rem9Tipo3 = New VB6FixedString(7)
        rem9Tipo4 = New VB6FixedString(7)
        rem9Tipo8 = New VB6FixedString(7)
        rem9Tipo9 = New VB6FixedString(7)
        rem9VlDep = New VB6FixedString(16)
        rem9Vlr13 = New VB6FixedString(16)
        rem9VlJam = New VB6FixedString(16)
        rem9Fill1 = New VB6FixedString(120)
        rem9Fill2 = New VB6FixedString(26)
        rem9NrSeq = New VB6FixedString(6)
    End Sub

    Public Function Clone() As TD_Remag9
        Clone = Me
        Clone.rem9CdReg = rem9CdReg.Clone()
        Clone.rem9Tipo0 = rem9Tipo0.Clone()
        Clone.rem9Tipo1 = rem9Tipo1.Clone()
        Clone.rem9Tipo2 = rem9Tipo2.Clone()
        Clone.rem9Tipo3 = rem9Tipo3.Clone()
        Clone.rem9Tipo4 = rem9Tipo4.Clone()
        Clone.rem9Tipo8 = rem9Tipo8.Clone()
        Clone.rem9Tipo9 = rem9Tipo9.Clone()
        Clone.rem9VlDep = rem9VlDep.Clone()
        Clone.rem9Vlr13 = rem9Vlr13.Clone()
        Clone.rem9VlJam = rem9VlJam.Clone()
        Clone.rem9Fill1 = rem9Fill1.Clone()
        Clone.rem9Fill2 = rem9Fill2.Clone()
        Clone.rem9NrSeq = rem9NrSeq.Clone()
    End Function

    Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
        Return Clone()
    End Function
End Structure

''' <summary>
''' 72 characters in total (8+4+10+3+17+8+1+1+10+10).
''' </summary>
Friend Structure TD_InNorFl
    Implements ICloneable

    Public InNorFlDtCompet As VB6FixedString ' Tamanho : 8
    Public InNorFlTpFol As VB6FixedString ' Tamanho : 4
    ''' <summary>
    ''' Columns 13-22. The same 10-character field in TD_InNorCd, InNorCdCodPessoa, sits at columns
    ''' 9-18.
    ''' </summary>
    Public InNorFlCodPessoa As VB6FixedString ' Tamanho : 10
    Public InNorFlCodRubr As VB6FixedString ' Tamanho : 3
    ''' <summary>
    ''' At 17 characters, the widest field of this record: columns 26-42.
    ''' </summary>
    Public InNorFlValor As VB6FixedString ' Tamanho : 17
    Public InNorFlDtPagto As VB6FixedString ' Tamanho : 8
    ''' <summary>
    ''' InNorFlTpRubr and InNorFlIdIRRF are single characters at columns 51 and 52.
    ''' </summary>
    Public InNorFlTpRubr As VB6FixedString ' Tamanho : 1
    Public InNorFlIdIRRF As VB6FixedString ' Tamanho : 1
    Public InNorFlMatrCol As VB6FixedString ' Tamanho : 10
    ''' <summary>
    ''' Last ten columns, 63-72, directly after InNorFlMatrCol at 53-62.
    ''' </summary>
    Public InNorFlNumSeq As VB6FixedString ' Tamanho : 10

    Public Sub New(ByVal dummyArg As Boolean)
        InitializeUDT()
    End Sub

    ''' <summary>
    ''' Lengths here must stay equal to the Tamanho comments and total 72.
    ''' </summary>
    Public Sub InitializeUDT()
        InNorFlDtCompet = New VB6FixedString(8)
        InNorFlTpFol = New VB6FixedString(4)
        InNorFlCodPessoa = New VB6FixedString(10)
        InNorFlCodRubr = New VB6FixedString(3)
        InNorFlValor = New VB6FixedString(17)
        InNorFlDtPagto = New VB6FixedString(8)
        InNorFlTpRubr = New VB6FixedString(1)
        InNorFlIdIRRF = New VB6FixedString(1)
        InNorFlMatrCol = New VB6FixedString(10)
        InNorFlNumSeq = New VB6FixedString(10)
    End Sub

    ''' <summary>
    ''' Per-field Clone after the value copy, so the copy's fields are the results of the source
    ''' fields' Clone calls rather than the source objects themselves.
    ''' </summary>
    Public Function Clone() As TD_InNorFl
        Clone = Me
        Clone.InNorFlDtCompet = InNorFlDtCompet.Clone()
        Clone.InNorFlTpFol = InNorFlTpFol.Clone()
        Clone.InNorFlCodPessoa = InNorFlCodPessoa.Clone()
        Clone.InNorFlCodRubr = InNorFlCodRubr.Clone()
        Clone.InNorFlValor = InNorFlValor.Clone()
        Clone.InNorFlDtPagto = InNorFlDtPagto.Clone()
        Clone.InNorFlTpRubr = InNorFlTpRubr.Clone()
        Clone.InNorFlIdIRRF = InNorFlIdIRRF.Clone()
        Clone.InNorFlMatrCol = InNorFlMatrCol.Clone()
        Clone.InNorFlNumSeq = InNorFlNumSeq.Clone()
    End Function

    Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
        Return Clone()
    End Function
End Structure

''' <summary>
''' 401 characters in total, the widest of the three TD_InNor layouts.
''' </summary>
Friend Structure TD_InNorCd
    Implements ICloneable

    Public InNorCdDtAtualiz As VB6FixedString ' Tamanho : 8
    Public InNorCdCodPessoa As VB6FixedString ' Tamanho : 10
    ''' <summary>
    ''' Columns 19-32, after the 8-character InNorCdDtAtualiz and the 10-character InNorCdCodPessoa.
    ''' </summary>
    Public InNorCdCPF As VB6FixedString ' Tamanho : 14
    ''' <summary>
    ''' 70 characters at columns 33-102. InNorCdEndLograd has the same width, at columns 116-185.
    ''' </summary>
    Public InNorCdNome As VB6FixedString ' Tamanho : 70
    Public InNorCdDtNasc As VB6FixedString ' Tamanho : 8
    Public InNorCdSexo As VB6FixedString ' Tamanho : 1
    Public InNorCdCodNacion As VB6FixedString ' Tamanho : 4
    Public InNorCdEndLograd As VB6FixedString ' Tamanho : 70
    Public InNorCdEndNro As VB6FixedString ' Tamanho : 12
    Public InNorCdEndCompl As VB6FixedString ' Tamanho : 45
    Public InNorCdEndBairro As VB6FixedString ' Tamanho : 20
    Public InNorCdEndMunic As VB6FixedString ' Tamanho : 50
    Public InNorCdEndUF As VB6FixedString ' Tamanho : 2
    Public InNorCdEndCep As VB6FixedString ' Tamanho : 8
    ''' <summary>
    ''' InNorCdDtAdmissao and InNorCdDtDemissao are 8 characters each at columns 323-338, the same
    ''' width as the other date-named fields.
    ''' </summary>
    Public InNorCdDtAdmissao As VB6FixedString ' Tamanho : 8
    Public InNorCdDtDemissao As VB6FixedString ' Tamanho : 8
    Public InNorCdFuncao As VB6FixedString ' Tamanho : 40
    Public InNorCdNroDepIR As VB6FixedString ' Tamanho : 3
    Public InNorCdMatrCol As VB6FixedString ' Tamanho : 10
    ''' <summary>
    ''' Columns 392-401, after InNorCdMatrCol at 382-391. Every TD_InNor layout ends in a
    ''' 10-character NumSeq field.
    ''' </summary>
    Public InNorCdNumSeq As VB6FixedString ' Tamanho : 10

    Public Sub New(ByVal dummyArg As Boolean)
        InitializeUDT()
    End Sub

    ''' <summary>
    ''' Twenty lengths totalling 401; each change moves every later column.
    ''' </summary>
    Public Sub InitializeUDT()
        InNorCdDtAtualiz = New VB6FixedString(8)
        InNorCdCodPessoa = New VB6FixedString(10)
        InNorCdCPF = New VB6FixedString(14)
        InNorCdNome = New VB6FixedString(70)
        InNorCdDtNasc = New VB6FixedString(8)
        InNorCdSexo = New VB6FixedString(1)
        InNorCdCodNacion = New VB6FixedString(4)
        InNorCdEndLograd = New VB6FixedString(70)
        InNorCdEndNro = New VB6FixedString(12)
        InNorCdEndCompl = New VB6FixedString(45)
        InNorCdEndBairro = New VB6FixedString(20)
        InNorCdEndMunic = New VB6FixedString(50)
        InNorCdEndUF = New VB6FixedString(2)
        InNorCdEndCep = New VB6FixedString(8)
        InNorCdDtAdmissao = New VB6FixedString(8)
        InNorCdDtDemissao = New VB6FixedString(8)
        InNorCdFuncao = New VB6FixedString(40)
        InNorCdNroDepIR = New VB6FixedString(3)
        InNorCdMatrCol = New VB6FixedString(10)
        InNorCdNumSeq = New VB6FixedString(10)
    End Sub

    ''' <summary>
    ''' The field list must match InitializeUDT so the copy holds no field object that is also held
    ''' by the source.
    ''' </summary>
    Public Function Clone() As TD_InNorCd
        Clone = Me
        Clone.InNorCdDtAtualiz = InNorCdDtAtualiz.Clone()
        Clone.InNorCdCodPessoa = InNorCdCodPessoa.Clone()
        Clone.InNorCdCPF = InNorCdCPF.Clone()
        Clone.InNorCdNome = InNorCdNome.Clone()
        Clone.InNorCdDtNasc = InNorCdDtNasc.Clone()
        Clone.InNorCdSexo = InNorCdSexo.Clone()
        Clone.InNorCdCodNacion = InNorCdCodNacion.Clone()
        Clone.InNorCdEndLograd = InNorCdEndLograd.Clone()
        Clone.InNorCdEndNro = InNorCdEndNro.Clone()
        Clone.InNorCdEndCompl = InNorCdEndCompl.Clone()
        Clone.InNorCdEndBairro = InNorCdEndBairro.Clone()
        Clone.InNorCdEndMunic = InNorCdEndMunic.Clone()
        Clone.InNorCdEndUF = InNorCdEndUF.Clone()
        Clone.InNorCdEndCep = InNorCdEndCep.Clone()
        Clone.InNorCdDtAdmissao = InNorCdDtAdmissao.Clone()
        Clone.InNorCdDtDemissao = InNorCdDtDemissao.Clone()
        Clone.InNorCdFuncao = InNorCdFuncao.Clone()
        Clone.InNorCdNroDepIR = InNorCdNroDepIR.Clone()
        Clone.InNorCdMatrCol = InNorCdMatrCol.Clone()
        Clone.InNorCdNumSeq = InNorCdNumSeq.Clone()
    End Function

    Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
        Return Clone()
    End Function
End Structure

''' <summary>
''' 113 characters: 8+3+28+64+10.
''' </summary>
Friend Structure TD_InNorTb
    Implements ICloneable

    Public InNorTbDtAtualiz As VB6FixedString ' Tamanho : 8
    ''' <summary>
    ''' Columns 9-11, after the 8-character InNorTbDtAtualiz, which has the same width and column as
    ''' InNorCdDtAtualiz.
    ''' </summary>
    Public InNorTbNroTab As VB6FixedString ' Tamanho : 3
    Public InNorTbCodigo As VB6FixedString ' Tamanho : 28
    ''' <summary>
    ''' Columns 40-103, the widest field here.
    ''' </summary>
    Public InNorTbDescr As VB6FixedString ' Tamanho : 64
    ''' <summary>
    ''' Columns 104-113.
    ''' </summary>
    Public InNorTbNumSeq As VB6FixedString ' Tamanho : 10

    Public Sub New(ByVal dummyArg As Boolean)
        InitializeUDT()
    End Sub

    Public Sub InitializeUDT()
        InNorTbDtAtualiz = New VB6FixedString(8)
        InNorTbNroTab = New VB6FixedString(3)
        InNorTbCodigo = New VB6FixedString(28)
        InNorTbDescr = New VB6FixedString(64)
        InNorTbNumSeq = New VB6FixedString(10)
    End Sub

    ''' <summary>
    ''' Value copy plus per-field Clone, as in the other layouts.
    ''' </summary>
    Public Function Clone() As TD_InNorTb
        Clone = Me
        Clone.InNorTbDtAtualiz = InNorTbDtAtualiz.Clone()
        Clone.InNorTbNroTab = InNorTbNroTab.Clone()
        Clone.InNorTbCodigo = InNorTbCodigo.Clone()
        Clone.InNorTbDescr = InNorTbDescr.Clone()
        Clone.InNorTbNumSeq = InNorTbNumSeq.Clone()
    End Function

    Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
        Return Clone()
    End Function
End Structure

''' <summary>
''' Fields are numbered C001-C015 in declaration order. Their lengths total 105.
''' </summary>
Friend Structure TD_MovFinanceiro
    Implements ICloneable

    Public C001 As VB6FixedString ' Tamanho : 3
    Public C002 As VB6FixedString ' Tamanho : 4
    Public C003 As VB6FixedString ' Tamanho : 3
    ''' <summary>
    ''' Columns 11-19, after three fields of 3, 4 and 3 characters.
    ''' </summary>
    Public C004 As VB6FixedString ' Tamanho : 9
    Public C005 As VB6FixedString ' Tamanho : 3
    Public C006 As VB6FixedString ' Tamanho : 3
    Public C007 As VB6FixedString ' Tamanho : 10
    Public C008 As VB6FixedString ' Tamanho : 6
    Public C009 As VB6FixedString ' Tamanho : 2
    Public C010 As VB6FixedString ' Tamanho : 10
    Public C011 As VB6FixedString ' Tamanho : 10
    ''' <summary>
    ''' 15 characters at columns 64-78, the widest field of this layout.
    ''' </summary>
    Public C012 As VB6FixedString ' Tamanho : 15
    Public C013 As VB6FixedString ' Tamanho : 9
    Public C014 As VB6FixedString ' Tamanho : 9
    ''' <summary>
    ''' The last three fields are 9 characters each and cover columns 79-105.
    ''' </summary>
    Public C015 As VB6FixedString ' Tamanho : 9

    Public Sub New(ByVal dummyArg As Boolean)
        InitializeUDT()
    End Sub

    ''' <summary>
    ''' Lengths total 105; keep them equal to the Tamanho comments.
    ''' </summary>
    Public Sub InitializeUDT()
        C001 = New VB6FixedString(3)
        C002 = New VB6FixedString(4)
        C003 = New VB6FixedString(3)
        C004 = New VB6FixedString(9)
        C005 = New VB6FixedString(3)
        C006 = New VB6FixedString(3)
        C007 = New VB6FixedString(10)
        C008 = New VB6FixedString(6)
        C009 = New VB6FixedString(2)
        C010 = New VB6FixedString(10)
        C011 = New VB6FixedString(10)
        C012 = New VB6FixedString(15)
        C013 = New VB6FixedString(9)
        C014 = New VB6FixedString(9)
        C015 = New VB6FixedString(9)
    End Sub

    ''' <summary>
    ''' Fifteen Clone calls, one per field, after the value copy from Me.
    ''' </summary>
    Public Function Clone() As TD_MovFinanceiro
        Clone = Me
        Clone.C001 = C001.Clone()
        Clone.C002 = C002.Clone()
        Clone.C003 = C003.Clone()
        Clone.C004 = C004.Clone()
        Clone.C005 = C005.Clone()
        Clone.C006 = C006.Clone()
        Clone.C007 = C007.Clone()
        Clone.C008 = C008.Clone()
        Clone.C009 = C009.Clone()
        Clone.C010 = C010.Clone()
        Clone.C011 = C011.Clone()
        Clone.C012 = C012.Clone()
        Clone.C013 = C013.Clone()
        Clone.C014 = C014.Clone()
        Clone.C015 = C015.Clone()
    End Function

    Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
        Return Clone()
    End Function
End Structure

''' <summary>
''' 681 characters in total, most of which is C019.
''' </summary>
Friend Structure TD_MovFinanceiro_CST0036
    Implements ICloneable

    Public C001 As VB6FixedString ' Tamanho : 1
    ''' <summary>
    ''' Columns 2-15. C008 and C014 have the same 14-character width, at columns 59-72 and 97-110.
    ''' </summary>
    Public C002 As VB6FixedString ' Tamanho : 14
    Public C003 As VB6FixedString ' Tamanho : 20
    Public C004 As VB6FixedString ' Tamanho : 9
    Public C005 As VB6FixedString ' Tamanho : 3
    Public C006 As VB6FixedString ' Tamanho : 10
    Public C007 As VB6FixedString ' Tamanho : 1
    Public C008 As VB6FixedString ' Tamanho : 14
    Public C009 As VB6FixedString ' Tamanho : 3
    Public C010 As VB6FixedString ' Tamanho : 2
    Public C011 As VB6FixedString ' Tamanho : 8
    Public C012 As VB6FixedString ' Tamanho : 8
    Public C013 As VB6FixedString ' Tamanho : 3
    Public C014 As VB6FixedString ' Tamanho : 14
    Public C015 As VB6FixedString ' Tamanho : 15
    Public C016 As VB6FixedString ' Tamanho : 10
    Public C017 As VB6FixedString ' Tamanho : 6
    Public C018 As VB6FixedString ' Tamanho : 9
    ''' <summary>
    ''' 500 characters at columns 151-650, so the remaining twenty-four fields share only 181
    ''' columns.
    ''' </summary>
    Public C019 As VB6FixedString ' Tamanho : 500
    Public C020 As VB6FixedString ' Tamanho : 3
    Public C021 As VB6FixedString ' Tamanho : 5
    Public C022 As VB6FixedString ' Tamanho : 2
    Public C023 As VB6FixedString ' Tamanho : 10
    Public C024 As VB6FixedString ' Tamanho : 2
    ''' <summary>
    ''' Columns 673-681, the end of the record.
    ''' </summary>
    Public C025 As VB6FixedString ' Tamanho : 9

    Public Sub New(ByVal dummyArg As Boolean)
        InitializeUDT()
    End Sub

    ''' <summary>
    ''' Twenty-five lengths totalling 681; changing C019 alone shifts C020 through C025.
    ''' </summary>
    Public Sub InitializeUDT()
        C001 = New VB6FixedString(1)
        C002 = New VB6FixedString(14)
        C003 = New VB6FixedString(20)
        C004 = New VB6FixedString(9)
        C005 = New VB6FixedString(3)
        C006 = New VB6FixedString(10)
        C007 = New VB6FixedString(1)
        C008 = New VB6FixedString(14)
        C009 = New VB6FixedString(3)
        C010 = New VB6FixedString(2)
        C011 = New VB6FixedString(8)
        C012 = New VB6FixedString(8)
        C013 = New VB6FixedString(3)
        C014 = New VB6FixedString(14)
        C015 = New VB6FixedString(15)
        C016 = New VB6FixedString(10)
        C017 = New VB6FixedString(6)
        C018 = New VB6FixedString(9)
        C019 = New VB6FixedString(500)
        C020 = New VB6FixedString(3)
        C021 = New VB6FixedString(5)
        C022 = New VB6FixedString(2)
        C023 = New VB6FixedString(10)
        C024 = New VB6FixedString(2)
        C025 = New VB6FixedString(9)
    End Sub

    ''' <summary>
    ''' Copies the structure, then replaces all 25 fields with their own Clone results.
    ''' </summary>
    Public Function Clone() As TD_MovFinanceiro_CST0036
        Clone = Me
        Clone.C001 = C001.Clone()
        Clone.C002 = C002.Clone()
        Clone.C003 = C003.Clone()
        Clone.C004 = C004.Clone()
        Clone.C005 = C005.Clone()
        Clone.C006 = C006.Clone()
        Clone.C007 = C007.Clone()
        Clone.C008 = C008.Clone()
        Clone.C009 = C009.Clone()
        Clone.C010 = C010.Clone()
        Clone.C011 = C011.Clone()
        Clone.C012 = C012.Clone()
        Clone.C013 = C013.Clone()
        Clone.C014 = C014.Clone()
        Clone.C015 = C015.Clone()
        Clone.C016 = C016.Clone()
        Clone.C017 = C017.Clone()
        Clone.C018 = C018.Clone()
        Clone.C019 = C019.Clone()
        Clone.C020 = C020.Clone()
        Clone.C021 = C021.Clone()
        Clone.C022 = C022.Clone()
        Clone.C023 = C023.Clone()
        Clone.C024 = C024.Clone()
        Clone.C025 = C025.Clone()
    End Function

    ''' <summary>
    ''' Boxes the typed copy for ICloneable callers.
    ''' </summary>
    Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
        Return Clone()
    End Function
End Structure

''' <summary>
''' 200 characters: 2+4+8+181+5. All three TD_MovFinanceiro_CST0104 records are 200 wide and end in a
''' 5-character field at positions 196-200.
''' </summary>
Friend Structure TD_MovFinanceiro_CST0104_HeaderArquivo
    Implements ICloneable

    ''' <summary>
    ''' Columns 1-2, followed by C002 at 3-6. TD_MovFinanceiro_CST0104_CabecalhoDocumento uses the
    ''' same widths and columns for its first two fields.
    ''' </summary>
    Public C001 As VB6FixedString ' Tamanho : 2
    Public C002 As VB6FixedString ' Tamanho : 4
    Public C003 As VB6FixedString ' Tamanho : 8
    ''' <summary>
    ''' 181 characters at columns 15-195; it pads the record so that C005 lands on columns 196-200.
    ''' </summary>
    Public C004 As VB6FixedString ' Tamanho : 181
    Public C005 As VB6FixedString ' Tamanho : 5

    Public Sub New(ByVal dummyArg As Boolean)
        InitializeUDT()
    End Sub

    ''' <summary>
    ''' The five lengths must keep totalling 200 for C005 to stay at columns 196-200.
    ''' </summary>
    Public Sub InitializeUDT()
        C001 = New VB6FixedString(2)
        C002 = New VB6FixedString(4)
        C003 = New VB6FixedString(8)
        C004 = New VB6FixedString(181)
        C005 = New VB6FixedString(5)
    End Sub

    ''' <summary>
    ''' Value copy plus a Clone of each of the five fields.
    ''' </summary>
    Public Function Clone() As TD_MovFinanceiro_CST0104_HeaderArquivo
        Clone = Me
        Clone.C001 = C001.Clone()
        Clone.C002 = C002.Clone()
        Clone.C003 = C003.Clone()
        Clone.C004 = C004.Clone()
        Clone.C005 = C005.Clone()
    End Function

    Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
        Return Clone()
    End Function
End Structure

''' <summary>
''' 200 characters: 2+4+2+8+8+3+16+20+132+5, with C010 at columns 196-200.
''' </summary>
Friend Structure TD_MovFinanceiro_CST0104_CabecalhoDocumento
    Implements ICloneable

    Public C001 As VB6FixedString ' Tamanho : 2
    Public C002 As VB6FixedString ' Tamanho : 4
    Public C003 As VB6FixedString ' Tamanho : 2
    ''' <summary>
    ''' C004 and C005 are 8 characters each at columns 9-16 and 17-24, the same width as C003 in the
    ''' header record.
    ''' </summary>
    Public C004 As VB6FixedString ' Tamanho : 8
    Public C005 As VB6FixedString ' Tamanho : 8
    Public C006 As VB6FixedString ' Tamanho : 3
    Public C007 As VB6FixedString ' Tamanho : 16
    Public C008 As VB6FixedString ' Tamanho : 20
    ''' <summary>
    ''' 132 characters at columns 64-195, ending just before the 5-character C010.
    ''' </summary>
    Public C009 As VB6FixedString ' Tamanho : 132
    Public C010 As VB6FixedString ' Tamanho : 5

    Public Sub New(ByVal dummyArg As Boolean)
        InitializeUDT()
    End Sub

    ''' <summary>
    ''' The lengths must total 200 so that C010 stays on the last five columns.
    ''' </summary>
    Public Sub InitializeUDT()
        C001 = New VB6FixedString(2)
        C002 = New VB6FixedString(4)
        C003 = New VB6FixedString(2)
        C004 = New VB6FixedString(8)
        C005 = New VB6FixedString(8)
        C006 = New VB6FixedString(3)
        C007 = New VB6FixedString(16)
        C008 = New VB6FixedString(20)
        C009 = New VB6FixedString(132)
        C010 = New VB6FixedString(5)
    End Sub

    ''' <summary>
    ''' Ten per-field Clone calls after the value copy.
    ''' </summary>
    Public Function Clone() As TD_MovFinanceiro_CST0104_CabecalhoDocumento
        Clone = Me
        Clone.C001 = C001.Clone()
        Clone.C002 = C002.Clone()
        Clone.C003 = C003.Clone()
        Clone.C004 = C004.Clone()
        Clone.C005 = C005.Clone()
        Clone.C006 = C006.Clone()
        Clone.C007 = C007.Clone()
        Clone.C008 = C008.Clone()
        Clone.C009 = C009.Clone()
        Clone.C010 = C010.Clone()
    End Function

    Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
        Return Clone()
    End Function
End Structure

''' <summary>
''' 200 characters wide. Unlike the other two CST0104 layouts, its first two fields are both 2
''' characters, so C003 starts at column 5.
''' </summary>
Friend Structure TD_MovFinanceiro_CST0104_ItensFornecedores
    Implements ICloneable

    Public C001 As VB6FixedString ' Tamanho : 2
    Public C002 As VB6FixedString ' Tamanho : 2
    Public C003 As VB6FixedString ' Tamanho : 10
    Public C004 As VB6FixedString ' Tamanho : 1
    ''' <summary>
    ''' Columns 16-30, after C004, a single character at column 15.
    ''' </summary>
    Public C005 As VB6FixedString ' Tamanho : 15
    Public C006 As VB6FixedString ' Tamanho : 8
    Public C007 As VB6FixedString ' Tamanho : 1
    Public C008 As VB6FixedString ' Tamanho : 1
    Public C009 As VB6FixedString ' Tamanho : 4
    Public C010 As VB6FixedString ' Tamanho : 18
    ''' <summary>
    ''' 50 characters at columns 63-112, the widest field of this layout.
    ''' </summary>
    Public C011 As VB6FixedString ' Tamanho : 50
    Public C012 As VB6FixedString ' Tamanho : 14
    Public C013 As VB6FixedString ' Tamanho : 11
    Public C014 As VB6FixedString ' Tamanho : 4
    Public C015 As VB6FixedString ' Tamanho : 4
    Public C016 As VB6FixedString ' Tamanho : 4
    ''' <summary>
    ''' 46 characters at columns 150-195; it sits between the three 4-character fields C014-C016 and
    ''' the closing C018.
    ''' </summary>
    Public C017 As VB6FixedString ' Tamanho : 46
    ''' <summary>
    ''' Columns 196-200, in line with the last field of the other CST0104 layouts.
    ''' </summary>
    Public C018 As VB6FixedString ' Tamanho : 5

    Public Sub New(ByVal dummyArg As Boolean)
        InitializeUDT()
    End Sub

    ''' <summary>
    ''' Eighteen lengths totalling 200; a change that is not offset elsewhere moves C018 off columns
    ''' 196-200.
    ''' </summary>
    Public Sub InitializeUDT()
        C001 = New VB6FixedString(2)
        C002 = New VB6FixedString(2)
        C003 = New VB6FixedString(10)
        C004 = New VB6FixedString(1)
        C005 = New VB6FixedString(15)
        C006 = New VB6FixedString(8)
        C007 = New VB6FixedString(1)
        C008 = New VB6FixedString(1)
        C009 = New VB6FixedString(4)
        C010 = New VB6FixedString(18)
        C011 = New VB6FixedString(50)
        C012 = New VB6FixedString(14)
        C013 = New VB6FixedString(11)
        C014 = New VB6FixedString(4)
        C015 = New VB6FixedString(4)
        C016 = New VB6FixedString(4)
        C017 = New VB6FixedString(46)
        C018 = New VB6FixedString(5)
    End Sub

    ''' <summary>
    ''' Value copy followed by a Clone of each of the eighteen fields.
    ''' </summary>
    Public Function Clone() As TD_MovFinanceiro_CST0104_ItensFornecedores
        Clone = Me
        Clone.C001 = C001.Clone()
        Clone.C002 = C002.Clone()
        Clone.C003 = C003.Clone()
        Clone.C004 = C004.Clone()
        Clone.C005 = C005.Clone()
        Clone.C006 = C006.Clone()
        Clone.C007 = C007.Clone()
        Clone.C008 = C008.Clone()
        Clone.C009 = C009.Clone()
        Clone.C010 = C010.Clone()
        Clone.C011 = C011.Clone()
        Clone.C012 = C012.Clone()
        Clone.C013 = C013.Clone()
        Clone.C014 = C014.Clone()
        Clone.C015 = C015.Clone()
        Clone.C016 = C016.Clone()
        Clone.C017 = C017.Clone()
        Clone.C018 = C018.Clone()
    End Function

    ''' <summary>
    ''' Boxes the typed copy for callers that use ICloneable.
    ''' </summary>
    Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
        Return Clone()
    End Function
End Structure

#End Region
