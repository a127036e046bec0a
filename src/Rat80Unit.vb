' Declares eight value-type records whose fields are all VB6FixedString. Each field is created in
' InitializeUDT with a fixed size, so each record has a set layout of consecutive fields. The
' sizes in every TD_Sefip structure add up to 360 and those in every TD_Remag structure to 250,
' and within each family several leading and closing fields share sizes and positions. Each
' structure is used the same way: construct it with New(True) or New(False), which runs
' InitializeUDT, then work with its fields, then call Clone for a copy built from each field's own
' Clone. A structure declared without that constructor has no field objects until InitializeUDT is
' called, so that call must come before Clone.
Imports VBLibrary

''' <summary>
''' Sizes set in InitializeUDT add up to 360: 2+1+14+1+14+19+17+6+6+17+17+17+17+6+6+199+1. Fields
''' declared with Dim inside a Structure are Public, while Friend keeps the type itself inside this
''' assembly.
''' </summary>
Friend Structure TD_Sefip21
    Implements ICloneable

    ''' <summary>
    ''' Fields are listed in the same order as in InitializeUDT and Clone. Read in that order they
    ''' take consecutive positions, so sfp21TpReg covers 1-2, sfp21TpInscr 3 and sfp21NrInscr 4-17.
    ''' </summary>
    Dim sfp21TpReg As VB6FixedString
    Dim sfp21TpInscr As VB6FixedString
    Dim sfp21NrInscr As VB6FixedString
    Dim sfp21TpInscrTom As VB6FixedString
    Dim sfp21NrInscrTom As VB6FixedString
    Dim sfp21Fill1 As VB6FixedString
    Dim sfp21CompValor As VB6FixedString
    Dim sfp21CompPerIn As VB6FixedString
    Dim sfp21CompPerFim As VB6FixedString
    Dim sfp21RecCompAntSeg As VB6FixedString
    Dim sfp21RecCompAntEmp As VB6FixedString
    Dim sfp21RecCompAntTerc As VB6FixedString
    Dim sfp21RecCompAntDedFPAS As VB6FixedString
    Dim sfp21RecCompAntPerIn As VB6FixedString
    Dim sfp21RecCompAntPerFim As VB6FixedString
    Dim sfp21Fill2 As VB6FixedString
    Dim sfp21FinalLin As VB6FixedString

    ''' <summary>
    ''' Visual Basic does not let a structure declare a parameterless Sub New, so this Boolean
    ''' overload exists only to run InitializeUDT. dummyArg is never read, so True and False give
    ''' the same result.
    ''' </summary>
    Public Sub New(ByVal dummyArg As Boolean)
        InitializeUDT()
    End Sub

    ''' <summary>
    ''' Replaces each field with a new VB6FixedString of the stated size, so earlier field objects
    ''' are dropped and a second call resets the record. Positions continue with sfp21TpInscrTom 18,
    ''' sfp21NrInscrTom 19-32, sfp21Fill1 33-51, sfp21CompValor 52-68, the two 6-wide Per fields
    ''' 69-80, the four 17-wide sfp21RecCompAnt fields 81-148 and their Per fields 149-160. Then
    ''' come sfp21Fill2 161-359 and sfp21FinalLin at 360.
    ''' </summary>
    Public Sub InitializeUDT()
        sfp21TpReg = New VB6FixedString(2)
        sfp21TpInscr = New VB6FixedString(1)
        sfp21NrInscr = New VB6FixedString(14)
        sfp21TpInscrTom = New VB6FixedString(1)
        sfp21NrInscrTom = New VB6FixedString(14)
        sfp21Fill1 = New VB6FixedString(19)
        sfp21CompValor = New VB6FixedString(17)
        sfp21CompPerIn = New VB6FixedString(6)
        sfp21CompPerFim = New VB6FixedString(6)
        sfp21RecCompAntSeg = New VB6FixedString(17)
        sfp21RecCompAntEmp = New VB6FixedString(17)
        sfp21RecCompAntTerc = New VB6FixedString(17)
        sfp21RecCompAntDedFPAS = New VB6FixedString(17)
        sfp21RecCompAntPerIn = New VB6FixedString(6)
        sfp21RecCompAntPerFim = New VB6FixedString(6)
        sfp21Fill2 = New VB6FixedString(199)
        sfp21FinalLin = New VB6FixedString(1)
    End Sub

    ''' <summary>
    ''' InitializeUDT must have run first, because Clone is called on every field, and a
    ''' default-constructed TD_Sefip21 has no field objects to call it on.
    ''' </summary>
    Public Function Clone() As TD_Sefip21
        ' Assigning Me copies the structure field by field, but for a reference-typed field only
        ' the reference is copied. Each line below replaces that field with what its own Clone
        ' returns, so the copy does not keep Me's field objects.
        Dim e As TD_Sefip21 = Me
        e.sfp21TpReg = sfp21TpReg.Clone()
        e.sfp21TpInscr = sfp21TpInscr.Clone()
        e.sfp21NrInscr = sfp21NrInscr.Clone()
        e.sfp21TpInscrTom = sfp21TpInscrTom.Clone()
        e.sfp21NrInscrTom = sfp21NrInscrTom.Clone()
        e.sfp21Fill1 = sfp21Fill1.Clone()
        e.sfp21CompValor = sfp21CompValor.Clone()
        e.sfp21CompPerIn = sfp21CompPerIn.Clone()
        e.sfp21CompPerFim = sfp21CompPerFim.Clone()
        e.sfp21RecCompAntSeg = sfp21RecCompAntSeg.Clone()
        e.sfp21RecCompAntEmp = sfp21RecCompAntEmp.Clone()
        e.sfp21RecCompAntTerc = sfp21RecCompAntTerc.Clone()
        e.sfp21RecCompAntDedFPAS = sfp21RecCompAntDedFPAS.Clone()
        e.sfp21RecCompAntPerIn = sfp21RecCompAntPerIn.Clone()
        e.sfp21RecCompAntPerFim = sfp21RecCompAntPerFim.Clone()
        e.sfp21Fill2 = sfp21Fill2.Clone()
        ' A field added to the structure but not to this list is still carried over by the Me
        ' assignment above, only without its own Clone call.
        e.sfp21FinalLin = sfp21FinalLin.Clone()
        Return e
    End Function

    ''' <summary>
    ''' ICloneable.Clone is implemented privately. Code holding the value as ICloneable gets the
    ''' typed Clone result boxed as Object and must cast it back to TD_Sefip21, while code holding
    ''' the structure itself calls the Public typed Clone.
    ''' </summary>
    Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
        Return Clone()
    End Function
End Structure

''' <summary>
''' Follows the TD_Sefip21 pattern, with sizes again totalling 360. The first five fields repeat the
''' sizes 2, 1, 14, 1 and 14, so positions 1-32 line up across TD_Sefip21, TD_Sefip30 and
''' TD_Sefip32. Every TD_Sefip structure starts with a 2-wide TpReg and ends with a 1-wide FinalLin
''' at 360.
''' </summary>
Friend Structure TD_Sefip30
    Implements ICloneable

    Dim sfp30TpReg As VB6FixedString
    Dim sfp30TpInscr As VB6FixedString
    Dim sfp30NrInscr As VB6FixedString
    Dim sfp30TpInscrTom As VB6FixedString
    Dim sfp30NrInscrTom As VB6FixedString
    Dim sfp30NrFun As VB6FixedString
    Dim sfp30DtAdm As VB6FixedString
    Dim sfp30UniTr As VB6FixedString
    Dim sfp30NoFun As VB6FixedString
    Dim sfp30MtFun As VB6FixedString
    Dim sfp30NCart As VB6FixedString
    Dim sfp30SCart As VB6FixedString
    Dim sfp30DtOpc As VB6FixedString
    Dim sfp30DtNas As VB6FixedString
    Dim sfp30RemunSem13 As VB6FixedString
    Dim sfp30Remun13 As VB6FixedString
    Dim sfp30ClasseContr As VB6FixedString
    Dim sfp30CatTrab As VB6FixedString
    Dim sfp30Ocorrencia As VB6FixedString
    Dim sfp30MultVinc As VB6FixedString
    Dim sfp30BaseCalc13 As VB6FixedString
    Dim sfp30Fill2 As VB6FixedString
    Dim sfp30FinalLin As VB6FixedString

    ''' <summary>
    ''' As in TD_Sefip21, the Boolean is ignored and serves only to reach InitializeUDT.
    ''' </summary>
    Public Sub New(ByVal dummyArg As Boolean)
        InitializeUDT()
    End Sub

    ''' <summary>
    ''' After the shared 1-32 block come sfp30NrFun 33-43, sfp30DtAdm 44-51, sfp30UniTr 52-66,
    ''' sfp30NoFun 67-106, sfp30MtFun 107-117, sfp30NCart 118-124 and sfp30SCart 125-129. Next are
    ''' sfp30DtOpc and sfp30DtNas 130-145, sfp30RemunSem13 146-160, sfp30Remun13 161-175, and the
    ''' three 2-wide fields 176-181. The record ends with sfp30MultVinc 182-196, sfp30BaseCalc13
    ''' 197-211 and sfp30Fill2 212-359.
    ''' </summary>
    Public Sub InitializeUDT()
        sfp30TpReg = New VB6FixedString(2)
        sfp30TpInscr = New VB6FixedString(1)
        sfp30NrInscr = New VB6FixedString(14)
        sfp30TpInscrTom = New VB6FixedString(1)
        sfp30NrInscrTom = New VB6FixedString(14)
        sfp30NrFun = New VB6FixedString(11)
        sfp30DtAdm = New VB6FixedString(8)
        sfp30UniTr = New VB6FixedString(15)
        sfp30NoFun = New VB6FixedString(40)
        sfp30MtFun = New VB6FixedString(11)
        sfp30NCart = New VB6FixedString(7)
        sfp30SCart = New VB6FixedString(5)
        sfp30DtOpc = New VB6FixedString(8)
        sfp30DtNas = New VB6FixedString(8)
        sfp30RemunSem13 = New VB6FixedString(15)
        sfp30Remun13 = New VB6FixedString(15)
        sfp30ClasseContr = New VB6FixedString(2)
        sfp30CatTrab = New VB6FixedString(2)
        sfp30Ocorrencia = New VB6FixedString(2)
        sfp30MultVinc = New VB6FixedString(15)
        sfp30BaseCalc13 = New VB6FixedString(15)
        sfp30Fill2 = New VB6FixedString(148)
        sfp30FinalLin = New VB6FixedString(1)
    End Sub

    ''' <summary>
    ''' Uses the same two-step copy as TD_Sefip21.Clone: the Me assignment, then a per-field Clone
    ''' for each of the 23 fields. It depends on InitializeUDT having run.
    ''' </summary>
    Public Function Clone() As TD_Sefip30
        Dim e As TD_Sefip30 = Me
        e.sfp30TpReg = sfp30TpReg.Clone()
        e.sfp30TpInscr = sfp30TpInscr.Clone()
        e.sfp30NrInscr = sfp30NrInscr.Clone()
        e.sfp30TpInscrTom = sfp30TpInscrTom.Clone()
        e.sfp30NrInscrTom = sfp30NrInscrTom.Clone()
        e.sfp30NrFun = sfp30NrFun.Clone()
        e.sfp30DtAdm = sfp30DtAdm.Clone()
        e.sfp30UniTr = sfp30UniTr.Clone()
        e.sfp30NoFun = sfp30NoFun.Clone()
        e.sfp30MtFun = sfp30MtFun.Clone()
        e.sfp30NCart = sfp30NCart.Clone()
        e.sfp30SCart = sfp30SCart.Clone()
        e.sfp30DtOpc = sfp30DtOpc.Clone()
        e.sfp30DtNas = sfp30DtNas.Clone()
        e.sfp30RemunSem13 = sfp30RemunSem13.Clone()
        e.sfp30Remun13 = sfp30Remun13.Clone()
        e.sfp30ClasseContr = sfp30ClasseContr.Clone()
        e.sfp30CatTrab = sfp30CatTrab.Clone()
        e.sfp30Ocorrencia = sfp30Ocorrencia.Clone()
        e.sfp30MultVinc = sfp30MultVinc.Clone()
        e.sfp30BaseCalc13 = sfp30BaseCalc13.Clone()
        e.sfp30Fill2 = sfp30Fill2.Clone()
        e.sfp30FinalLin = sfp30FinalLin.Clone()
        Return e
    End Function

    ''' <summary>
    ''' ICloneable callers receive this record boxed and must cast it back to TD_Sefip30.
    ''' </summary>
    Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
        Return Clone()
    End Function
End Structure

''' <summary>
''' Shares positions 1-51 with TD_Sefip30: the five leading fields, sfp32NrFun (11 wide, 33-43) and
''' sfp32DtAdm (8 wide, 44-51) have the same sizes as their sfp30 counterparts. Sizes total 360:
''' 2+1+14+1+14+11+8+2+8+1+2+295+1.
''' </summary>
Friend Structure TD_Sefip32
    Implements ICloneable

    Dim sfp32TpReg As VB6FixedString
    Dim sfp32TpInscr As VB6FixedString
    Dim sfp32NrInscr As VB6FixedString
    Dim sfp32TpInscrTom As VB6FixedString
    Dim sfp32NrInscrTom As VB6FixedString
    Dim sfp32NrFun As VB6FixedString
    Dim sfp32DtAdm As VB6FixedString
    Dim sfp32CodMov As VB6FixedString
    Dim sfp32DtMov As VB6FixedString
    Dim sfp32IdRecFGTS As VB6FixedString
    Dim sfp32NroDiasDesc As VB6FixedString
    Dim sfp32Fill2 As VB6FixedString
    Dim sfp32FinalLin As VB6FixedString

    ''' <summary>
    ''' The Boolean is unused; the call exists only to run InitializeUDT.
    ''' </summary>
    Public Sub New(ByVal dummyArg As Boolean)
        InitializeUDT()
    End Sub

    ''' <summary>
    ''' After position 51 come sfp32CodMov 52-53, sfp32DtMov 54-61, sfp32IdRecFGTS 62 and
    ''' sfp32NroDiasDesc 63-64. sfp32Fill2 then takes the 295 positions 65-359, so sfp32FinalLin
    ''' still lands at 360.
    ''' </summary>
    Public Sub InitializeUDT()
        sfp32TpReg = New VB6FixedString(2)
        sfp32TpInscr = New VB6FixedString(1)
        sfp32NrInscr = New VB6FixedString(14)
        sfp32TpInscrTom = New VB6FixedString(1)
        sfp32NrInscrTom = New VB6FixedString(14)
        sfp32NrFun = New VB6FixedString(11)
        sfp32DtAdm = New VB6FixedString(8)
        sfp32CodMov = New VB6FixedString(2)
        sfp32DtMov = New VB6FixedString(8)
        sfp32IdRecFGTS = New VB6FixedString(1)
        sfp32NroDiasDesc = New VB6FixedString(2)
        sfp32Fill2 = New VB6FixedString(295)
        sfp32FinalLin = New VB6FixedString(1)
    End Sub

    ''' <summary>
    ''' Copies all 13 fields by the Me assignment followed by per-field Clone calls.
    ''' </summary>
    Public Function Clone() As TD_Sefip32
        Dim e As TD_Sefip32 = Me
        e.sfp32TpReg = sfp32TpReg.Clone()
        e.sfp32TpInscr = sfp32TpInscr.Clone()
        e.sfp32NrInscr = sfp32NrInscr.Clone()
        e.sfp32TpInscrTom = sfp32TpInscrTom.Clone()
        e.sfp32NrInscrTom = sfp32NrInscrTom.Clone()
        e.sfp32NrFun = sfp32NrFun.Clone()
        e.sfp32DtAdm = sfp32DtAdm.Clone()
        e.sfp32CodMov = sfp32CodMov.Clone()
        e.sfp32DtMov = sfp32DtMov.Clone()
        e.sfp32IdRecFGTS = sfp32IdRecFGTS.Clone()
        e.sfp32NroDiasDesc = sfp32NroDiasDesc.Clone()
        e.sfp32Fill2 = sfp32Fill2.Clone()
        e.sfp32FinalLin = sfp32FinalLin.Clone()
        Return e
    End Function

    Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
        Return Clone()
    End Function
End Structure

''' <summary>
''' Has only four fields, yet 2+49+308+1 still totals 360. sfp90TpReg sits at 1-2 and sfp90FinalLin
''' at 360 as in the other TD_Sefip structures, with sfp90MarcaFin at 3-51 and sfp90Fill2 at 52-359.
''' </summary>
Friend Structure TD_Sefip90
    Implements ICloneable

    Dim sfp90TpReg As VB6FixedString
    Dim sfp90MarcaFin As VB6FixedString
    Dim sfp90Fill2 As VB6FixedString
    Dim sfp90FinalLin As VB6FixedString

    Public Sub New(ByVal dummyArg As Boolean)
        InitializeUDT()
    End Sub

    ''' <summary>
    ''' Calling this again on a filled TD_Sefip90 replaces sfp90MarcaFin along with the other three
    ''' fields.
    ''' </summary>
    Public Sub InitializeUDT()
        sfp90TpReg = New VB6FixedString(2)
        sfp90MarcaFin = New VB6FixedString(49)
        sfp90Fill2 = New VB6FixedString(308)
        sfp90FinalLin = New VB6FixedString(1)
    End Sub

    ''' <summary>
    ''' Four Clone calls, one per field, follow the Me copy.
    ''' </summary>
    Public Function Clone() As TD_Sefip90
        Dim e As TD_Sefip90 = Me
        e.sfp90TpReg = sfp90TpReg.Clone()
        e.sfp90MarcaFin = sfp90MarcaFin.Clone()
        e.sfp90Fill2 = sfp90Fill2.Clone()
        e.sfp90FinalLin = sfp90FinalLin.Clone()
        Return e
    End Function

    Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
        Return Clone()
    End Function
End Structure

''' <summary>
''' Sizes total 250: 1+1+7+2+15+2+18+1+14+30+20+10+7+10+3+15+6+5+3+4+3+6+8+1+5+21+26+6. Like every
''' TD_Remag structure, it opens with a 1-wide CdReg at position 1 and ends with a 6-wide NrSeq at
''' 245-250.
''' </summary>
Friend Structure TD_Remag0
    Implements ICloneable

    Dim rem0CdReg As VB6FixedString
    Dim rem0CdRem As VB6FixedString
    Dim rem0LiRem As VB6FixedString
    Dim rem0CdSer As VB6FixedString
    Dim rem0LiSer As VB6FixedString
    Dim rem0CdCla As VB6FixedString
    Dim rem0LiCla As VB6FixedString
    Dim rem0TpRes As VB6FixedString
    Dim rem0NrRes As VB6FixedString
    Dim rem0EmRes As VB6FixedString
    Dim rem0Respo As VB6FixedString
    Dim rem0Telef As VB6FixedString
    Dim rem0Telex As VB6FixedString
    Dim rem0NrFax As VB6FixedString
    Dim rem0CdBan As VB6FixedString
    Dim rem0NoBan As VB6FixedString
    Dim rem0DtGra As VB6FixedString
    Dim rem0DeGra As VB6FixedString
    Dim rem0LiDen As VB6FixedString
    Dim rem0Compe As VB6FixedString
    Dim rem0IdDep As VB6FixedString
    Dim rem0DtRec As VB6FixedString
    Dim rem0AgDom As VB6FixedString
    Dim rem0Layou As VB6FixedString
    Dim rem0Valid As VB6FixedString
    Dim rem0Fill1 As VB6FixedString
    Dim rem0Fill2 As VB6FixedString
    Dim rem0NrSeq As VB6FixedString

    ''' <summary>
    ''' The Boolean is ignored; only InitializeUDT runs.
    ''' </summary>
    Public Sub New(ByVal dummyArg As Boolean)
        InitializeUDT()
    End Sub

    ''' <summary>
    ''' Positions of the wider fields are rem0LiRem 3-9, rem0LiSer 12-26, rem0LiCla 29-46, rem0NrRes
    ''' 48-61, rem0EmRes 62-91, rem0Respo 92-111, rem0NoBan 142-156 and rem0AgDom 184-191. rem0Fill1
    ''' 198-218 and rem0Fill2 219-244 occupy the space before rem0NrSeq.
    ''' </summary>
    Public Sub InitializeUDT()
        rem0CdReg = New VB6FixedString(1)
        rem0CdRem = New VB6FixedString(1)
        rem0LiRem = New VB6FixedString(7)
        rem0CdSer = New VB6FixedString(2)
        rem0LiSer = New VB6FixedString(15)
        rem0CdCla = New VB6FixedString(2)
        rem0LiCla = New VB6FixedString(18)
        rem0TpRes = New VB6FixedString(1)
        rem0NrRes = New VB6FixedString(14)
        rem0EmRes = New VB6FixedString(30)
        rem0Respo = New VB6FixedString(20)
        rem0Telef = New VB6FixedString(10)
        rem0Telex = New VB6FixedString(7)
        rem0NrFax = New VB6FixedString(10)
        rem0CdBan = New VB6FixedString(3)
        rem0NoBan = New VB6FixedString(15)
        rem0DtGra = New VB6FixedString(6)
        rem0DeGra = New VB6FixedString(5)
        rem0LiDen = New VB6FixedString(3)
        rem0Compe = New VB6FixedString(4)
        rem0IdDep = New VB6FixedString(3)
        rem0DtRec = New VB6FixedString(6)
        rem0AgDom = New VB6FixedString(8)
        rem0Layou = New VB6FixedString(1)
        rem0Valid = New VB6FixedString(5)
        rem0Fill1 = New VB6FixedString(21)
        rem0Fill2 = New VB6FixedString(26)
        rem0NrSeq = New VB6FixedString(6)
    End Sub

    ''' <summary>
    ''' Clones all 28 fields after the Me copy. A field added to the structure needs its own line
    ''' here to get a per-field Clone.
    ''' </summary>
    Public Function Clone() As TD_Remag0
        Dim e As TD_Remag0 = Me
        e.rem0CdReg = rem0CdReg.Clone()
        e.rem0CdRem = rem0CdRem.Clone()
        e.rem0LiRem = rem0LiRem.Clone()
        e.rem0CdSer = rem0CdSer.Clone()
        e.rem0LiSer = rem0LiSer.Clone()
        e.rem0CdCla = rem0CdCla.Clone()
        e.rem0LiCla = rem0LiCla.Clone()
        e.rem0TpRes = rem0TpRes.Clone()
        e.rem0NrRes = rem0NrRes.Clone()
        e.rem0EmRes = rem0EmRes.Clone()
        e.rem0Respo = rem0Respo.Clone()
        e.rem0Telef = rem0Telef.Clone()
        e.rem0Telex = rem0Telex.Clone()
        e.rem0NrFax = rem0NrFax.Clone()
        e.rem0CdBan = rem0CdBan.Clone()
        e.rem0NoBan = rem0NoBan.Clone()
        e.rem0DtGra = rem0DtGra.Clone()
        e.rem0DeGra = rem0DeGra.Clone()
        e.rem0LiDen = rem0LiDen.Clone()
        e.rem0Compe = rem0Compe.Clone()
        e.rem0IdDep = rem0IdDep.Clone()
        e.rem0DtRec = rem0DtRec.Clone()
        e.rem0AgDom = rem0AgDom.Clone()
        e.rem0Layou = rem0Layou.Clone()
        e.rem0Valid = rem0Valid.Clone()
        e.rem0Fill1 = rem0Fill1.Clone()
        e.rem0Fill2 = rem0Fill2.Clone()
        e.rem0NrSeq = rem0NrSeq.Clone()
        Return e
    End Function

    ''' <summary>
    ''' Boxed result for ICloneable callers; cast back to TD_Remag0.
    ''' </summary>
    Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
        Return Clone()
    End Function
End Structure

''' <summary>
''' Sizes total 250. rem1CdEmp covers positions 2-15, matching rem2CdEmp and rem3CdEmp. rem1TpIns
''' (219) and rem1NrIns (220-233) match the TpIns and NrIns fields of TD_Remag2 and TD_Remag3.
''' </summary>
Friend Structure TD_Remag1
    Implements ICloneable

    Dim rem1CdReg As VB6FixedString
    Dim rem1CdEmp As VB6FixedString
    Dim rem1NoEmp As VB6FixedString
    Dim rem1Logra As VB6FixedString
    Dim rem1Bairr As VB6FixedString
    Dim rem1CdCep As VB6FixedString
    Dim rem1Cidad As VB6FixedString
    Dim rem1SigUF As VB6FixedString
    Dim rem1AtvEc As VB6FixedString
    Dim rem1CdSAT As VB6FixedString
    Dim rem1Categ As VB6FixedString
    Dim rem1CdCen As VB6FixedString
    Dim rem1Fill1 As VB6FixedString
    Dim rem1TpIns As VB6FixedString
    Dim rem1NrIns As VB6FixedString
    Dim rem1Fill2 As VB6FixedString
    Dim rem1NrSeq As VB6FixedString

    ''' <summary>
    ''' The Boolean exists only because a structure cannot have a parameterless Sub New.
    ''' </summary>
    Public Sub New(ByVal dummyArg As Boolean)
        InitializeUDT()
    End Sub

    ''' <summary>
    ''' Positions are rem1NoEmp 16-55, rem1Logra 56-105, rem1Bairr 106-125, rem1CdCep 126-133,
    ''' rem1Cidad 134-153, rem1SigUF 154-155, rem1AtvEc 156-160, rem1CdSAT 161-167, rem1Categ 168
    ''' and rem1CdCen 169. rem1Fill1 170-218 and rem1Fill2 234-244 sit on either side of rem1TpIns
    ''' and rem1NrIns.
    ''' </summary>
    Public Sub InitializeUDT()
        rem1CdReg = New VB6FixedString(1)
        rem1CdEmp = New VB6FixedString(14)
        rem1NoEmp = New VB6FixedString(40)
        rem1Logra = New VB6FixedString(50)
        rem1Bairr = New VB6FixedString(20)
        rem1CdCep = New VB6FixedString(8)
        rem1Cidad = New VB6FixedString(20)
        rem1SigUF = New VB6FixedString(2)
        rem1AtvEc = New VB6FixedString(5)
        rem1CdSAT = New VB6FixedString(7)
        rem1Categ = New VB6FixedString(1)
        rem1CdCen = New VB6FixedString(1)
        rem1Fill1 = New VB6FixedString(49)
        rem1TpIns = New VB6FixedString(1)
        rem1NrIns = New VB6FixedString(14)
        rem1Fill2 = New VB6FixedString(11)
        rem1NrSeq = New VB6FixedString(6)
    End Sub

    ''' <summary>
    ''' Copies 17 fields after the Me assignment; it needs InitializeUDT to have run.
    ''' </summary>
    Public Function Clone() As TD_Remag1
        Dim e As TD_Remag1 = Me
        e.rem1CdReg = rem1CdReg.Clone()
        e.rem1CdEmp = rem1CdEmp.Clone()
        e.rem1NoEmp = rem1NoEmp.Clone()
        e.rem1Logra = rem1Logra.Clone()
        e.rem1Bairr = rem1Bairr.Clone()
        e.rem1CdCep = rem1CdCep.Clone()
        e.rem1Cidad = rem1Cidad.Clone()
        e.rem1SigUF = rem1SigUF.Clone()
        e.rem1AtvEc = rem1AtvEc.Clone()
        e.rem1CdSAT = rem1CdSAT.Clone()
        e.rem1Categ = rem1Categ.Clone()
        e.rem1CdCen = rem1CdCen.Clone()
        e.rem1Fill1 = rem1Fill1.Clone()
        e.rem1TpIns = rem1TpIns.Clone()
        e.rem1NrIns = rem1NrIns.Clone()
        e.rem1Fill2 = rem1Fill2.Clone()
        e.rem1NrSeq = rem1NrSeq.Clone()
        Return e
    End Function

    ''' <summary>
    ''' Boxed result for ICloneable callers; cast back to TD_Remag1.
    ''' </summary>
    Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
        Return Clone()
    End Function
End Structure

''' <summary>
''' Sizes total 250. Positions 1-80 match TD_Remag3 field for field (CdReg, CdEmp, Livre, CdFun,
''' MtFun, NCart, SCart, DtAdm), and so do 219-250 (TpIns, NrIns, NrFun, NrSeq). Its Dt fields are 6
''' wide, while the Dt fields of TD_Sefip30 are 8 wide.
''' </summary>
Friend Structure TD_Remag2
    Implements ICloneable

    Dim rem2CdReg As VB6FixedString
    Dim rem2CdEmp As VB6FixedString
    Dim rem2Livre As VB6FixedString
    Dim rem2CdFun As VB6FixedString
    Dim rem2MtFun As VB6FixedString
    Dim rem2NCart As VB6FixedString
    Dim rem2SCart As VB6FixedString
    Dim rem2DtAdm As VB6FixedString
    Dim rem2TpAdm As VB6FixedString
    Dim rem2NoFun As VB6FixedString
    Dim rem2DtOpc As VB6FixedString
    Dim rem2TpOpc As VB6FixedString
    Dim rem2DtNas As VB6FixedString
    Dim rem2DtAfa As VB6FixedString
    Dim rem2CdAfa As VB6FixedString
    Dim rem2VlDep As VB6FixedString
    Dim rem2Vlr13 As VB6FixedString
    Dim rem2Vljam As VB6FixedString
    Dim rem2UniTr As VB6FixedString
    Dim rem2Fill2 As VB6FixedString
    Dim rem2TpIns As VB6FixedString
    Dim rem2NrIns As VB6FixedString
    Dim rem2NrFun As VB6FixedString
    Dim rem2NrSeq As VB6FixedString

    ''' <summary>
    ''' The ignored Boolean simply routes construction to InitializeUDT.
    ''' </summary>
    Public Sub New(ByVal dummyArg As Boolean)
        InitializeUDT()
    End Sub

    ''' <summary>
    ''' After the shared 1-80 block come rem2TpAdm 81-82, rem2NoFun 83-122, rem2DtOpc 123-128,
    ''' rem2TpOpc 129, rem2DtNas 130-135, rem2DtAfa 136-141 and rem2CdAfa 142. Then follow rem2VlDep
    ''' 143-153, rem2Vlr13 154-164, rem2Vljam 165-177, rem2UniTr 178-192 and rem2Fill2 193-218.
    ''' </summary>
    Public Sub InitializeUDT()
        rem2CdReg = New VB6FixedString(1)
        rem2CdEmp = New VB6FixedString(14)
        rem2Livre = New VB6FixedString(25)
        rem2CdFun = New VB6FixedString(11)
        rem2MtFun = New VB6FixedString(11)
        rem2NCart = New VB6FixedString(7)
        rem2SCart = New VB6FixedString(5)
        rem2DtAdm = New VB6FixedString(6)
        rem2TpAdm = New VB6FixedString(2)
        rem2NoFun = New VB6FixedString(40)
        rem2DtOpc = New VB6FixedString(6)
        rem2TpOpc = New VB6FixedString(1)
        rem2DtNas = New VB6FixedString(6)
        rem2DtAfa = New VB6FixedString(6)
        rem2CdAfa = New VB6FixedString(1)
        rem2VlDep = New VB6FixedString(11)
        rem2Vlr13 = New VB6FixedString(11)
        rem2Vljam = New VB6FixedString(13)
        rem2UniTr = New VB6FixedString(15)
        rem2Fill2 = New VB6FixedString(26)
        rem2TpIns = New VB6FixedString(1)
        rem2NrIns = New VB6FixedString(14)
        rem2NrFun = New VB6FixedString(11)
        rem2NrSeq = New VB6FixedString(6)
    End Sub

    ''' <summary>
    ''' Copies all 24 fields, each through its own Clone after the Me assignment.
    ''' </summary>
    Public Function Clone() As TD_Remag2
        Dim e As TD_Remag2 = Me
        e.rem2CdReg = rem2CdReg.Clone()
        e.rem2CdEmp = rem2CdEmp.Clone()
        e.rem2Livre = rem2Livre.Clone()
        e.rem2CdFun = rem2CdFun.Clone()
        e.rem2MtFun = rem2MtFun.Clone()
        e.rem2NCart = rem2NCart.Clone()
        e.rem2SCart = rem2SCart.Clone()
        e.rem2DtAdm = rem2DtAdm.Clone()
        e.rem2TpAdm = rem2TpAdm.Clone()
        e.rem2NoFun = rem2NoFun.Clone()
        e.rem2DtOpc = rem2DtOpc.Clone()
        e.rem2TpOpc = rem2TpOpc.Clone()
        e.rem2DtNas = rem2DtNas.Clone()
        e.rem2DtAfa = rem2DtAfa.Clone()
        e.rem2CdAfa = rem2CdAfa.Clone()
        e.rem2VlDep = rem2VlDep.Clone()
        e.rem2Vlr13 = rem2Vlr13.Clone()
        e.rem2Vljam = rem2Vljam.Clone()
        e.rem2UniTr = rem2UniTr.Clone()
        e.rem2Fill2 = rem2Fill2.Clone()
        e.rem2TpIns = rem2TpIns.Clone()
        e.rem2NrIns = rem2NrIns.Clone()
        e.rem2NrFun = rem2NrFun.Clone()
        e.rem2NrSeq = rem2NrSeq.Clone()
        Return e
    End Function

    ''' <summary>
    ''' Boxed result for ICloneable callers; cast back to TD_Remag2.
    ''' </summary>
    Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
        Return Clone()
    End Function
End Structure

''' <summary>
''' Sizes total 250. Without a TpAdm field, rem3NoFun starts at 81 rather than 83, so the two
''' 40-wide NoFun fields of TD_Remag2 and TD_Remag3 sit two positions apart.
''' </summary>
Friend Structure TD_Remag3
    Implements ICloneable

    Dim rem3CdReg As VB6FixedString
    Dim rem3CdEmp As VB6FixedString
    Dim rem3Livre As VB6FixedString
    Dim rem3CdFun As VB6FixedString
    Dim rem3MtFun As VB6FixedString
    Dim rem3NCart As VB6FixedString
    Dim rem3SCart As VB6FixedString
    Dim rem3DtAdm As VB6FixedString
    Dim rem3NoFun As VB6FixedString
    Dim rem3CdAlt As VB6FixedString
    Dim rem3NvCon As VB6FixedString
    Dim rem3Fill2 As VB6FixedString
    Dim rem3TpIns As VB6FixedString
    Dim rem3NrIns As VB6FixedString
    Dim rem3NrFun As VB6FixedString
    Dim rem3NrSeq As VB6FixedString

    ''' <summary>
    ''' The Boolean is unused beyond selecting this constructor.
    ''' </summary>
    Public Sub New(ByVal dummyArg As Boolean)
        InitializeUDT()
    End Sub

    ''' <summary>
    ''' After the shared 1-80 block come rem3NoFun 81-120, rem3CdAlt 121-123 and rem3NvCon 124-173.
    ''' rem3Fill2 then covers 174-218, up to the shared 219-250 block.
    ''' </summary>
    Public Sub InitializeUDT()
        rem3CdReg = New VB6FixedString(1)
        rem3CdEmp = New VB6FixedString(14)
        rem3Livre = New VB6FixedString(25)
        rem3CdFun = New VB6FixedString(11)
        rem3MtFun = New VB6FixedString(11)
        rem3NCart = New VB6FixedString(7)
        rem3SCart = New VB6FixedString(5)
        rem3DtAdm = New VB6FixedString(6)
        rem3NoFun = New VB6FixedString(40)
        rem3CdAlt = New VB6FixedString(3)
        rem3NvCon = New VB6FixedString(50)
        rem3Fill2 = New VB6FixedString(45)
        rem3TpIns = New VB6FixedString(1)
        rem3NrIns = New VB6FixedString(14)
        rem3NrFun = New VB6FixedString(11)
        rem3NrSeq = New VB6FixedString(6)
    End Sub

    ''' <summary>
    ''' Copies all 16 fields the same two-step way; fields left without objects by a
    ''' default-constructed TD_Remag3 leave nothing to call Clone on.
    ''' </summary>
    Public Function Clone() As TD_Remag3
        Dim e As TD_Remag3 = Me
        e.rem3CdReg = rem3CdReg.Clone()
        e.rem3CdEmp = rem3CdEmp.Clone()
        e.rem3Livre = rem3Livre.Clone()
        e.rem3CdFun = rem3CdFun.Clone()
        e.rem3MtFun = rem3MtFun.Clone()
        e.rem3NCart = rem3NCart.Clone()
        e.rem3SCart = rem3SCart.Clone()
        e.rem3DtAdm = rem3DtAdm.Clone()
        e.rem3NoFun = rem3NoFun.Clone()
        e.rem3CdAlt = rem3CdAlt.Clone()
        e.rem3NvCon = rem3NvCon.Clone()
        e.rem3Fill2 = rem3Fill2.Clone()
        e.rem3TpIns = rem3TpIns.Clone()
        e.rem3NrIns = rem3NrIns.Clone()
        e.rem3NrFun = rem3NrFun.Clone()
        e.rem3NrSeq = rem3NrSeq.Clone()
        Return e
    End Function

    ''' <summary>
    ''' Boxed result for ICloneable callers; cast back to TD_Remag3.
    ''' </summary>
    Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
        Return Clone()
    End Function
End Structure
