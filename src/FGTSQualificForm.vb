' Six value-type record layouts, each made of fixed-length string fields whose widths follow the
' COBOL picture noted beside the field: x(n) and 9(n) take n characters, and 9(a)v9(b) takes a+b
' digits with an implied decimal point. Every structure works the same way. The Boolean
' constructor only runs InitializeUDT, which allocates each field at its width, and Clone returns
' a copy whose fields each hold their own Clone result. Summed in declaration order, the widths of
' every structure come to 360 characters, and all six begin with the same 2-, 1- and 14-character
' fields.
Imports CRLib80
Imports CRCalUnv80
Imports CRSql80
Imports CRRegMgr80
Imports ZentaRia.ZentaRiaUtils
Imports VBLibrary

''' <summary>
''' The first 53 characters are the 17-character opening plus a 36-character filler, followed mostly
''' by 15-character amounts: 53 + 30 + 1 + 30 + 11 + 4 + 5 + 12 + 15 + 12 + 75 + 60 + 45 + 6 + 1 =
''' 360.
''' </summary>
Structure TD_Sefip412
    Implements System.ICloneable
    ''' <summary>
    ''' These first three fields, 2 + 1 + 14 = 17 characters, have the same widths at the start of
    ''' all six structures.
    ''' </summary>
    Dim sfp12TpReg As VB6FixedString 'pic x(002).
    Dim sfp12TpInscr As VB6FixedString 'pic x(001).
    Dim sfp12NrInscr As VB6FixedString 'pic x(014).
    Dim sfp12Fill1 As VB6FixedString 'pic x(036).
    ''' <summary>
    ''' The 9(013)v9(002) picture holds 13 integer and 2 decimal digits with no stored point, which
    ''' is why InitializeUDT gives width 15; in that picture 1234.56 is 000000000123456.
    ''' </summary>
    Dim sfp12Ded13LicMat As VB6FixedString 'pic 9(013)v9(002).
    Dim sfp12RecEvento As VB6FixedString 'pic 9(013)v9(002).
    Dim sfp12IdOrigemRec As VB6FixedString 'pic x(001).
    Dim sfp12ComProdRurPF As VB6FixedString 'pic 9(013)v9(002).
    Dim sfp12ComProdRurPJ As VB6FixedString 'pic 9(013)v9(002).
    Dim sfp12OutrInfProc As VB6FixedString 'pic x(011)
    Dim sfp12OutrInfProcAno As VB6FixedString 'pic x(004)
    Dim sfp12OutrInfVara As VB6FixedString 'pic x(005)
    Dim sfp12OutrInfPerIn As VB6FixedString 'pic x(006)
    Dim sfp12OutrInfPerFim As VB6FixedString 'pic x(006)
    Dim sfp12CompValor As VB6FixedString 'pic 9(013)v9(002)
    Dim sfp12CompPerIn As VB6FixedString 'pic x(006)
    Dim sfp12CompPerFim As VB6FixedString 'pic x(006)
    Dim sfp12RecCompAntSeg As VB6FixedString 'pic 9(013)v9(002)
    Dim sfp12RecCompAntOutr As VB6FixedString 'pic 9(013)v9(002)
    Dim sfp12RecCompAntCPRINSS As VB6FixedString 'pic 9(013)v9(002)
    Dim sfp12RecCompAntCPROutr As VB6FixedString 'pic 9(013)v9(002)
    Dim sfp12RecCompAntREDPINSS As VB6FixedString 'pic 9(013)v9(002)
    Dim sfp12ParcelFGTSCatA As VB6FixedString 'pic 9(013)v9(002).
    Dim sfp12ParcelFGTSCatB As VB6FixedString 'pic 9(013)v9(002).
    Dim sfp12ParcelFGTSRec As VB6FixedString 'pic 9(013)v9(002).
    Dim sfp12VlrPgCoop As VB6FixedString 'pic 9(013)v9(002).
    Dim sfp12Fill2 As VB6FixedString 'pic x(045).
    Dim sfp12Fill3 As VB6FixedString 'pic x(006).
    ''' <summary>
    ''' Width 1, and it is the last of the 360 characters in each of the six layouts.
    ''' </summary>
    Dim sfp12FinalLin As VB6FixedString  'pic x(001). '#

    ''' <summary>
    ''' A structure cannot declare its own parameterless Sub New, so the Boolean parameter only
    ''' gives callers a constructor that runs InitializeUDT; its value is never read. An instance
    ''' made any other way has no field widths until InitializeUDT is called.
    ''' </summary>
    Public Sub New(ByVal dummyArg As Boolean)
        InitializeUDT()
    End Sub

    ''' <summary>
    ''' Each width must match the picture beside the field declaration. If a width changes without
    ''' an equal change to a filler, the record no longer totals 360. Calling this on a filled
    ''' record replaces every field with a new fixed string, so the fields lose their contents.
    ''' </summary>
    Public Sub InitializeUDT()
        sfp12TpReg = New VB6FixedString(2)
        sfp12TpInscr = New VB6FixedString(1)
        sfp12NrInscr = New VB6FixedString(14)
        sfp12Fill1 = New VB6FixedString(36)
        sfp12Ded13LicMat = New VB6FixedString(15)
        sfp12RecEvento = New VB6FixedString(15)
        sfp12IdOrigemRec = New VB6FixedString(1)
        sfp12ComProdRurPF = New VB6FixedString(15)
        sfp12ComProdRurPJ = New VB6FixedString(15)
        sfp12OutrInfProc = New VB6FixedString(11)
        sfp12OutrInfProcAno = New VB6FixedString(4)
        sfp12OutrInfVara = New VB6FixedString(5)
        sfp12OutrInfPerIn = New VB6FixedString(6)
        sfp12OutrInfPerFim = New VB6FixedString(6)
        sfp12CompValor = New VB6FixedString(15)
        sfp12CompPerIn = New VB6FixedString(6)
        sfp12CompPerFim = New VB6FixedString(6)
        sfp12RecCompAntSeg = New VB6FixedString(15)
        sfp12RecCompAntOutr = New VB6FixedString(15)
        sfp12RecCompAntCPRINSS = New VB6FixedString(15)
        sfp12RecCompAntCPROutr = New VB6FixedString(15)
        sfp12RecCompAntREDPINSS = New VB6FixedString(15)
        sfp12ParcelFGTSCatA = New VB6FixedString(15)
        sfp12ParcelFGTSCatB = New VB6FixedString(15)
        sfp12ParcelFGTSRec = New VB6FixedString(15)
        sfp12VlrPgCoop = New VB6FixedString(15)
        sfp12Fill2 = New VB6FixedString(45)
        sfp12Fill3 = New VB6FixedString(6)
        sfp12FinalLin = New VB6FixedString(1)
    End Sub

    ''' <summary>
    ''' Assigning Me copies the structure's field values. Each field is then overwritten with the
    ''' result of its own Clone, so the returned record does not keep the values taken from Me. A
    ''' field added to the structure needs a line here as well, or the copy keeps the value taken
    ''' from Me.
    ''' </summary>
    Public Function Clone() As TD_Sefip412
        Dim e As TD_Sefip412 = Me
        e.sfp12TpReg = sfp12TpReg.Clone()
        e.sfp12TpInscr = sfp12TpInscr.Clone()
        e.sfp12NrInscr = sfp12NrInscr.Clone()
        e.sfp12Fill1 = sfp12Fill1.Clone()
        e.sfp12Ded13LicMat = sfp12Ded13LicMat.Clone()
        e.sfp12RecEvento = sfp12RecEvento.Clone()
        e.sfp12IdOrigemRec = sfp12IdOrigemRec.Clone()
        e.sfp12ComProdRurPF = sfp12ComProdRurPF.Clone()
        e.sfp12ComProdRurPJ = sfp12ComProdRurPJ.Clone()
        e.sfp12OutrInfProc = sfp12OutrInfProc.Clone()
        e.sfp12OutrInfProcAno = sfp12OutrInfProcAno.Clone()
        e.sfp12OutrInfVara = sfp12OutrInfVara.Clone()
        e.sfp12OutrInfPerIn = sfp12OutrInfPerIn.Clone()
        e.sfp12OutrInfPerFim = sfp12OutrInfPerFim.Clone()
        e.sfp12CompValor = sfp12CompValor.Clone()
        e.sfp12CompPerIn = sfp12CompPerIn.Clone()
        e.sfp12CompPerFim = sfp12CompPerFim.Clone()
        e.sfp12RecCompAntSeg = sfp12RecCompAntSeg.Clone()
        e.sfp12RecCompAntOutr = sfp12RecCompAntOutr.Clone()
        e.sfp12RecCompAntCPRINSS = sfp12RecCompAntCPRINSS.Clone()
        e.sfp12RecCompAntCPROutr = sfp12RecCompAntCPROutr.Clone()
        e.sfp12RecCompAntREDPINSS = sfp12RecCompAntREDPINSS.Clone()
        e.sfp12ParcelFGTSCatA = sfp12ParcelFGTSCatA.Clone()
        e.sfp12ParcelFGTSCatB = sfp12ParcelFGTSCatB.Clone()
        e.sfp12ParcelFGTSRec = sfp12ParcelFGTSRec.Clone()
        e.sfp12VlrPgCoop = sfp12VlrPgCoop.Clone()
        e.sfp12Fill2 = sfp12Fill2.Clone()
        e.sfp12Fill3 = sfp12Fill3.Clone()
        e.sfp12FinalLin = sfp12FinalLin.Clone()
        Return e
    End Function

    ''' <summary>
    ''' Private explicit implementation of the interface. Code holding the structure gets the typed
    ''' Clone above, while code going through ICloneable gets the same copy boxed as Object and must
    ''' cast it back.
    ''' </summary>
    Private Function ICloneable_Clone() As Object Implements System.ICloneable.Clone
        Return Clone()
    End Function
End Structure
''' <summary>
''' Uses the same 53-character opening as TD_Sefip412, then employee fields: 53 + 11 + 8 + 2 + 11 +
''' 7 + 5 + 70 = 167, + 14 + 11 + 3 + 70 = 265, + 94 filler + 1 = 360.
''' </summary>
Structure TD_Sefip413
    Implements System.ICloneable
    Dim sfp13TpReg As VB6FixedString 'pic x(002).
    Dim sfp13TpInscr As VB6FixedString 'pic x(001).
    Dim sfp13NrInscr As VB6FixedString 'pic x(014).
    Dim sfp13Fill1 As VB6FixedString 'pic x(036).
    Dim sfp13NrFun As VB6FixedString 'pic 9(011).
    Dim sfp13DtAdm As VB6FixedString 'pic x(008).
    ''' <summary>
    ''' Numeric picture here, while TD_Sefip430 declares its field of the same name as x(002); both
    ''' are 2 characters wide.
    ''' </summary>
    Dim sfp13CatTrab As VB6FixedString  'pic 9(002).
    Dim sfp13MtFun As VB6FixedString 'pic 9(011).
    Dim sfp13NCart As VB6FixedString 'pic 9(007).
    Dim sfp13SCart As VB6FixedString 'pic x(005).
    Dim sfp13NoFun As VB6FixedString 'pic x(070).
    Dim sfp13CdEmp As VB6FixedString 'pic 9(014).
    Dim sfp13CdFun As VB6FixedString 'pic 9(011).
    Dim sfp13CdAlt As VB6FixedString 'pic 9(003).
    Dim sfp13NvCon As VB6FixedString 'pic 9(070).
    Dim sfp13Fill2 As VB6FixedString 'pic x(094).
    Dim sfp13FinalLin As VB6FixedString  'pic x(001). '#

    ''' <summary>
    ''' The argument is ignored, as in every structure here; this constructor exists only to reach
    ''' InitializeUDT.
    ''' </summary>
    Public Sub New(ByVal dummyArg As Boolean)
        InitializeUDT()
    End Sub

    ''' <summary>
    ''' Positions 18 to 53 are sfp13Fill1, so sfp13NrFun starts at position 54, the same place where
    ''' TD_Sefip412's first amount starts.
    ''' </summary>
    Public Sub InitializeUDT()
        sfp13TpReg = New VB6FixedString(2)
        sfp13TpInscr = New VB6FixedString(1)
        sfp13NrInscr = New VB6FixedString(14)
        sfp13Fill1 = New VB6FixedString(36)
        sfp13NrFun = New VB6FixedString(11)
        sfp13DtAdm = New VB6FixedString(8)
        sfp13CatTrab = New VB6FixedString(2)
        sfp13MtFun = New VB6FixedString(11)
        sfp13NCart = New VB6FixedString(7)
        sfp13SCart = New VB6FixedString(5)
        sfp13NoFun = New VB6FixedString(70)
        sfp13CdEmp = New VB6FixedString(14)
        sfp13CdFun = New VB6FixedString(11)
        sfp13CdAlt = New VB6FixedString(3)
        ' Width 70 follows the 9(070) picture, so this numeric field is as wide as the name field
        ' sfp13NoFun.
        sfp13NvCon = New VB6FixedString(70)
        sfp13Fill2 = New VB6FixedString(94)
        sfp13FinalLin = New VB6FixedString(1)
    End Sub

    ''' <summary>
    ''' Returns a structure whose 17 fields each come from their own Clone call, so the result
    ''' matches the source in content without holding the source's field values.
    ''' </summary>
    Public Function Clone() As TD_Sefip413
        Dim e As TD_Sefip413 = Me
        e.sfp13TpReg = sfp13TpReg.Clone()
        e.sfp13TpInscr = sfp13TpInscr.Clone()
        e.sfp13NrInscr = sfp13NrInscr.Clone()
        e.sfp13Fill1 = sfp13Fill1.Clone()
        e.sfp13NrFun = sfp13NrFun.Clone()
        e.sfp13DtAdm = sfp13DtAdm.Clone()
        e.sfp13CatTrab = sfp13CatTrab.Clone()
        e.sfp13MtFun = sfp13MtFun.Clone()
        e.sfp13NCart = sfp13NCart.Clone()
        e.sfp13SCart = sfp13SCart.Clone()
        e.sfp13NoFun = sfp13NoFun.Clone()
        e.sfp13CdEmp = sfp13CdEmp.Clone()
        e.sfp13CdFun = sfp13CdFun.Clone()
        e.sfp13CdAlt = sfp13CdAlt.Clone()
        e.sfp13NvCon = sfp13NvCon.Clone()
        e.sfp13Fill2 = sfp13Fill2.Clone()
        e.sfp13FinalLin = sfp13FinalLin.Clone()
        Return e
    End Function

    ''' <summary>
    ''' Boxes the typed copy for callers that hold only an ICloneable.
    ''' </summary>
    Private Function ICloneable_Clone() As Object Implements System.ICloneable.Clone
        Return Clone()
    End Function
End Structure
''' <summary>
''' The first 74 characters line up with TD_Sefip413: the opening, the filler, then sfp14NrFun,
''' sfp14DtAdm and sfp14CatTrab at positions 54 to 74. After that the name comes before the card
''' fields, and an address block follows: 74 + 70 + 7 + 5 = 156, + 50 + 20 + 8 + 20 + 2 = 256, + 103
''' + 1 = 360.
''' </summary>
Structure TD_Sefip414
    Implements System.ICloneable
    Dim sfp14TpReg As VB6FixedString 'pic x(002).
    Dim sfp14TpInscr As VB6FixedString 'pic x(001).
    Dim sfp14NrInscr As VB6FixedString 'pic x(014).
    Dim sfp14Fill1 As VB6FixedString 'pic x(036).
    Dim sfp14NrFun As VB6FixedString 'pic 9(011).
    Dim sfp14DtAdm As VB6FixedString  'pic x(008).
    Dim sfp14CatTrab As VB6FixedString  'pic 9(002).
    Dim sfp14NoFun As VB6FixedString 'pic x(070).
    Dim sfp14NCart As VB6FixedString 'pic 9(007).
    Dim sfp14SCart As VB6FixedString 'pic x(005).
    Dim sfp14Ender As VB6FixedString 'pic x(050).
    Dim sfp14Bairr As VB6FixedString 'pic x(020).
    ''' <summary>
    ''' Eight characters, per the 9(008) picture, the same width as sfp20CdCep in TD_Sefip420.
    ''' </summary>
    Dim sfp14CdCep As VB6FixedString 'pic 9(008).
    Dim sfp14Cidad As VB6FixedString 'pic x(020).
    Dim sfp14Estad As VB6FixedString 'pic x(002).
    Dim sfp14Fill2 As VB6FixedString 'pic x(103).
    Dim sfp14FinalLin As VB6FixedString  'pic x(001). '#

    ''' <summary>
    ''' Dummy-argument constructor, as in the other five structures.
    ''' </summary>
    Public Sub New(ByVal dummyArg As Boolean)
        InitializeUDT()
    End Sub

    ''' <summary>
    ''' The 103-character sfp14Fill2 absorbs the rest of the record after the 2-character
    ''' sfp14Estad, so the record still totals 360.
    ''' </summary>
    Public Sub InitializeUDT()
        sfp14TpReg = New VB6FixedString(2)
        sfp14TpInscr = New VB6FixedString(1)
        sfp14NrInscr = New VB6FixedString(14)
        sfp14Fill1 = New VB6FixedString(36)
        sfp14NrFun = New VB6FixedString(11)
        sfp14DtAdm = New VB6FixedString(8)
        sfp14CatTrab = New VB6FixedString(2)
        sfp14NoFun = New VB6FixedString(70)
        sfp14NCart = New VB6FixedString(7)
        sfp14SCart = New VB6FixedString(5)
        sfp14Ender = New VB6FixedString(50)
        sfp14Bairr = New VB6FixedString(20)
        sfp14CdCep = New VB6FixedString(8)
        sfp14Cidad = New VB6FixedString(20)
        sfp14Estad = New VB6FixedString(2)
        sfp14Fill2 = New VB6FixedString(103)
        sfp14FinalLin = New VB6FixedString(1)
    End Sub

    ''' <summary>
    ''' Field-by-field copy in the same order as InitializeUDT, so the two lists are easy to compare
    ''' when a field is added.
    ''' </summary>
    Public Function Clone() As TD_Sefip414
        Dim e As TD_Sefip414 = Me
        e.sfp14TpReg = sfp14TpReg.Clone()
        e.sfp14TpInscr = sfp14TpInscr.Clone()
        e.sfp14NrInscr = sfp14NrInscr.Clone()
        e.sfp14Fill1 = sfp14Fill1.Clone()
        e.sfp14NrFun = sfp14NrFun.Clone()
        e.sfp14DtAdm = sfp14DtAdm.Clone()
        e.sfp14CatTrab = sfp14CatTrab.Clone()
        e.sfp14NoFun = sfp14NoFun.Clone()
        e.sfp14NCart = sfp14NCart.Clone()
        e.sfp14SCart = sfp14SCart.Clone()
        e.sfp14Ender = sfp14Ender.Clone()
        e.sfp14Bairr = sfp14Bairr.Clone()
        e.sfp14CdCep = sfp14CdCep.Clone()
        e.sfp14Cidad = sfp14Cidad.Clone()
        e.sfp14Estad = sfp14Estad.Clone()
        e.sfp14Fill2 = sfp14Fill2.Clone()
        e.sfp14FinalLin = sfp14FinalLin.Clone()
        Return e
    End Function

    ''' <summary>
    ''' Typed Clone result returned as Object.
    ''' </summary>
    Private Function ICloneable_Clone() As Object Implements System.ICloneable.Clone
        Return Clone()
    End Function
End Structure
''' <summary>
''' The 36 characters that TD_Sefip412 to TD_Sefip414 leave as filler are split here into a
''' 1-character type, a 14-character number and a 21-character filler, still 36. The rest is 53 + 40
''' + 50 + 20 + 8 + 20 + 2 + 4 = 197, + 15 + 15 + 1 + 14 + 15 + 15 = 272, + 45 + 42 + 1 = 360.
''' </summary>
Structure TD_Sefip420
    Implements System.ICloneable
    Dim sfp20TpReg As VB6FixedString 'pic x(002).
    Dim sfp20TpInscr As VB6FixedString 'pic x(001).
    Dim sfp20NrInscr As VB6FixedString 'pic x(014).
    ''' <summary>
    ''' Same widths, 1 and 14, as sfp20TpInscr and sfp20NrInscr just above.
    ''' </summary>
    Dim sfp20TpInscrTom As VB6FixedString 'pic x(001).
    Dim sfp20NrInscrTom As VB6FixedString 'pic x(014).
    Dim sfp20Fill1 As VB6FixedString 'pic x(021)
    Dim sfp20NoEmpTom As VB6FixedString 'pic x(040)
    Dim sfp20Lograd As VB6FixedString 'pic x(050)
    Dim sfp20Bairro As VB6FixedString 'pic x(020)
    Dim sfp20CdCep As VB6FixedString 'pic 9(008)
    Dim sfp20Cidade As VB6FixedString 'pic x(020)
    Dim sfp20UF As VB6FixedString 'pic x(002)
    Dim sfp20CodGPS As VB6FixedString 'pic x(004)
    Dim sfp20SalFam As VB6FixedString 'pic 9(013)v9(002)
    Dim sfp20ContrDesc As VB6FixedString 'pic 9(013)v9(002)
    Dim sfp20IdVlrNP As VB6FixedString 'pic x(001)
    ''' <summary>
    ''' Only 14 characters wide, because its picture has 12 integer digits instead of 13; in that
    ''' picture 1234.56 is 00000000123456.
    ''' </summary>
    Dim sfp20VlrDevPrev As VB6FixedString 'pic 9(012)v9(002)
    Dim sfp20VlrRetTom As VB6FixedString 'pic 9(013)v9(002)
    Dim sfp20VlrFatTom As VB6FixedString 'pic 9(013)v9(002)
    Dim sfp20Fill2 As VB6FixedString 'pic x(045)
    Dim sfp20Fill3 As VB6FixedString 'pic x(042)
    Dim sfp20FinalLin As VB6FixedString  'pic x(001). '#

    ''' <summary>
    ''' Value of the argument is ignored; InitializeUDT does all the work.
    ''' </summary>
    Public Sub New(ByVal dummyArg As Boolean)
        InitializeUDT()
    End Sub

    ''' <summary>
    ''' Two trailing fillers, 45 and 42, follow the last amount; together with sfp20FinalLin they
    ''' fill positions 273 to 360.
    ''' </summary>
    Public Sub InitializeUDT()
        sfp20TpReg = New VB6FixedString(2)
        sfp20TpInscr = New VB6FixedString(1)
        sfp20NrInscr = New VB6FixedString(14)
        sfp20TpInscrTom = New VB6FixedString(1)
        sfp20NrInscrTom = New VB6FixedString(14)
        sfp20Fill1 = New VB6FixedString(21)
        sfp20NoEmpTom = New VB6FixedString(40)
        sfp20Lograd = New VB6FixedString(50)
        sfp20Bairro = New VB6FixedString(20)
        sfp20CdCep = New VB6FixedString(8)
        sfp20Cidade = New VB6FixedString(20)
        sfp20UF = New VB6FixedString(2)
        sfp20CodGPS = New VB6FixedString(4)
        sfp20SalFam = New VB6FixedString(15)
        sfp20ContrDesc = New VB6FixedString(15)
        sfp20IdVlrNP = New VB6FixedString(1)
        sfp20VlrDevPrev = New VB6FixedString(14)
        sfp20VlrRetTom = New VB6FixedString(15)
        sfp20VlrFatTom = New VB6FixedString(15)
        sfp20Fill2 = New VB6FixedString(45)
        sfp20Fill3 = New VB6FixedString(42)
        sfp20FinalLin = New VB6FixedString(1)
    End Sub

    ''' <summary>
    ''' Every one of the 22 fields is re-cloned after the struct copy.
    ''' </summary>
    Public Function Clone() As TD_Sefip420
        Dim e As TD_Sefip420 = Me
        e.sfp20TpReg = sfp20TpReg.Clone()
        e.sfp20TpInscr = sfp20TpInscr.Clone()
        e.sfp20NrInscr = sfp20NrInscr.Clone()
        e.sfp20TpInscrTom = sfp20TpInscrTom.Clone()
        e.sfp20NrInscrTom = sfp20NrInscrTom.Clone()
        e.sfp20Fill1 = sfp20Fill1.Clone()
        e.sfp20NoEmpTom = sfp20NoEmpTom.Clone()
        e.sfp20Lograd = sfp20Lograd.Clone()
        e.sfp20Bairro = sfp20Bairro.Clone()
        e.sfp20CdCep = sfp20CdCep.Clone()
        e.sfp20Cidade = sfp20Cidade.Clone()
        e.sfp20UF = sfp20UF.Clone()
        e.sfp20CodGPS = sfp20CodGPS.Clone()
        e.sfp20SalFam = sfp20SalFam.Clone()
        e.sfp20ContrDesc = sfp20ContrDesc.Clone()
        e.sfp20IdVlrNP = sfp20IdVlrNP.Clone()
        e.sfp20VlrDevPrev = sfp20VlrDevPrev.Clone()
        e.sfp20VlrRetTom = sfp20VlrRetTom.Clone()
        e.sfp20VlrFatTom = sfp20VlrFatTom.Clone()
        e.sfp20Fill2 = sfp20Fill2.Clone()
        e.sfp20Fill3 = sfp20Fill3.Clone()
        e.sfp20FinalLin = sfp20FinalLin.Clone()
        Return e
    End Function

    ''' <summary>
    ''' Exposes the typed Clone through ICloneable.
    ''' </summary>
    Private Function ICloneable_Clone() As Object Implements System.ICloneable.Clone
        Return Clone()
    End Function
End Structure
''' <summary>
''' Shares its first 53 characters with TD_Sefip420, then repeats, with the same widths, the
''' compensation and installment amounts of TD_Sefip412: 53 + 15 + 6 + 6 = 80, + 15 + 15 = 110, + 45
''' = 155, + 204 filler + 1 = 360.
''' </summary>
Structure TD_Sefip421
    Implements System.ICloneable
    Dim sfp21TpReg As VB6FixedString 'pic x(002).
    Dim sfp21TpInscr As VB6FixedString 'pic x(001).
    Dim sfp21NrInscr As VB6FixedString 'pic x(014).
    Dim sfp21TpInscrTom As VB6FixedString 'pic x(001)
    Dim sfp21NrInscrTom As VB6FixedString 'pic x(014)
    Dim sfp21Fill1 As VB6FixedString 'pic x(021)
    Dim sfp21CompValor As VB6FixedString 'pic 9(013)v9(002)
    ''' <summary>
    ''' Six characters, like sfp12CompPerIn and sfp12CompPerFim, so values move between the two
    ''' record kinds without resizing.
    ''' </summary>
    Dim sfp21CompPerIn As VB6FixedString 'pic x(006)
    Dim sfp21CompPerFim As VB6FixedString 'pic x(006)
    Dim sfp21RecCompAntSeg As VB6FixedString 'pic 9(013)v9(002)
    Dim sfp21RecCompAntOutr As VB6FixedString 'pic 9(013)v9(002)
    Dim sfp21ParcelFGTSCatA As VB6FixedString 'pic 9(013)v9(002).
    Dim sfp21ParcelFGTSCatB As VB6FixedString 'pic 9(013)v9(002).
    Dim sfp21ParcelFGTSRec As VB6FixedString 'pic 9(013)v9(002).
    ''' <summary>
    ''' The large 204-character filler, sized as 360 minus the 155 used characters minus
    ''' sfp21FinalLin, keeps the record at full length.
    ''' </summary>
    Dim sfp21Fill2 As VB6FixedString 'pic x(204)
    Dim sfp21FinalLin As VB6FixedString  'pic x(001). '#

    ''' <summary>
    ''' Same ignored-argument constructor as the other record structures.
    ''' </summary>
    Public Sub New(ByVal dummyArg As Boolean)
        InitializeUDT()
    End Sub

    ''' <summary>
    ''' The widths in order are 2, 1, 14, 1, 14, 21, 15, 6, 6, 15, 15, 15, 15, 15, 204 and 1,
    ''' summing to 360.
    ''' </summary>
    Public Sub InitializeUDT()
        sfp21TpReg = New VB6FixedString(2)
        sfp21TpInscr = New VB6FixedString(1)
        sfp21NrInscr = New VB6FixedString(14)
        sfp21TpInscrTom = New VB6FixedString(1)
        sfp21NrInscrTom = New VB6FixedString(14)
        sfp21Fill1 = New VB6FixedString(21)
        sfp21CompValor = New VB6FixedString(15)
        sfp21CompPerIn = New VB6FixedString(6)
        sfp21CompPerFim = New VB6FixedString(6)
        sfp21RecCompAntSeg = New VB6FixedString(15)
        sfp21RecCompAntOutr = New VB6FixedString(15)
        sfp21ParcelFGTSCatA = New VB6FixedString(15)
        sfp21ParcelFGTSCatB = New VB6FixedString(15)
        sfp21ParcelFGTSRec = New VB6FixedString(15)
        sfp21Fill2 = New VB6FixedString(204)
        sfp21FinalLin = New VB6FixedString(1)
    End Sub

    ''' <summary>
    ''' A field left out of this list would keep the value taken from Me instead of a fresh clone.
    ''' </summary>
    Public Function Clone() As TD_Sefip421
        Dim e As TD_Sefip421 = Me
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
        e.sfp21RecCompAntOutr = sfp21RecCompAntOutr.Clone()
        e.sfp21ParcelFGTSCatA = sfp21ParcelFGTSCatA.Clone()
        e.sfp21ParcelFGTSCatB = sfp21ParcelFGTSCatB.Clone()
        e.sfp21ParcelFGTSRec = sfp21ParcelFGTSRec.Clone()
        e.sfp21Fill2 = sfp21Fill2.Clone()
        e.sfp21FinalLin = sfp21FinalLin.Clone()
        Return e
    End Function

    ''' <summary>
    ''' ICloneable entry point; it returns the typed copy boxed.
    ''' </summary>
    Private Function ICloneable_Clone() As Object Implements System.ICloneable.Clone
        Return Clone()
    End Function
End Structure
''' <summary>
''' Positions 1 to 32 match TD_Sefip420, but positions 33 to 53 hold sfp30NrFun, sfp30DtAdm and
''' sfp30CatTrab instead of filler: 53 + 70 + 11 + 7 + 5 = 146, + 8 + 8 + 5 = 167, + 15 + 15 = 197,
''' + 2 + 2 = 201, + 60 = 261, + 98 + 1 = 360.
''' </summary>
Structure TD_Sefip430
    Implements System.ICloneable
    Dim sfp30TpReg As VB6FixedString 'pic x(002).
    Dim sfp30TpInscr As VB6FixedString 'pic x(001).
    Dim sfp30NrInscr As VB6FixedString 'pic x(014).
    Dim sfp30TpInscrTom As VB6FixedString 'pic x(001)
    Dim sfp30NrInscrTom As VB6FixedString 'pic x(014)
    ''' <summary>
    ''' Starts at position 33 because no filler precedes it, unlike sfp13NrFun and sfp14NrFun, which
    ''' start at 54.
    ''' </summary>
    Dim sfp30NrFun As VB6FixedString 'pic 9(011)
    Dim sfp30DtAdm As VB6FixedString 'pic x(008)
    Dim sfp30CatTrab As VB6FixedString 'pic x(002)
    Dim sfp30NoFun As VB6FixedString 'pic x(070)
    Dim sfp30MtFun As VB6FixedString 'pic 9(011)
    Dim sfp30NCart As VB6FixedString 'pic 9(007)
    Dim sfp30SCart As VB6FixedString 'pic x(005)
    Dim sfp30DtOpc As VB6FixedString 'pic x(008)
    Dim sfp30DtNas As VB6FixedString 'pic x(008)
    Dim sfp30CodCBO As VB6FixedString 'pic x(005)
    Dim sfp30RemunSem13 As VB6FixedString 'pic 9(013)v9(002)
    Dim sfp30Remun13 As VB6FixedString 'pic 9(013)v9(002)
    Dim sfp30ClasseContr As VB6FixedString 'pic x(002)
    Dim sfp30Ocorrencia As VB6FixedString 'pic x(002)
    Dim sfp30MultVinc As VB6FixedString 'pic 9(013)v9(002)
    Dim sfp30RemBsCtrPrev As VB6FixedString 'pic 9(013)v9(002)
    Dim sfp30BaseCalc13 As VB6FixedString 'pic 9(013)v9(002)
    Dim sfp30Rem13SalPrevSoc As VB6FixedString 'pic 9(013)v9(002)
    Dim sfp30Fill2 As VB6FixedString 'pic x(098)
    Dim sfp30FinalLin As VB6FixedString  'pic x(001). '#

    ''' <summary>
    ''' Constructor with an unused argument, present so the structure can be built already
    ''' initialized.
    ''' </summary>
    Public Sub New(ByVal dummyArg As Boolean)
        InitializeUDT()
    End Sub

    ''' <summary>
    ''' Allocates 25 fields. The four 15-character amounts before sfp30Fill2 end at position 261, so
    ''' the 98-character filler and 1-character end field finish at 360.
    ''' </summary>
    Public Sub InitializeUDT()
        sfp30TpReg = New VB6FixedString(2)
        sfp30TpInscr = New VB6FixedString(1)
        sfp30NrInscr = New VB6FixedString(14)
        sfp30TpInscrTom = New VB6FixedString(1)
        sfp30NrInscrTom = New VB6FixedString(14)
        sfp30NrFun = New VB6FixedString(11)
        sfp30DtAdm = New VB6FixedString(8)
        sfp30CatTrab = New VB6FixedString(2)
        sfp30NoFun = New VB6FixedString(70)
        sfp30MtFun = New VB6FixedString(11)
        sfp30NCart = New VB6FixedString(7)
        sfp30SCart = New VB6FixedString(5)
        sfp30DtOpc = New VB6FixedString(8)
        sfp30DtNas = New VB6FixedString(8)
        sfp30CodCBO = New VB6FixedString(5)
        sfp30RemunSem13 = New VB6FixedString(15)
        sfp30Remun13 = New VB6FixedString(15)
        sfp30ClasseContr = New VB6FixedString(2)
        sfp30Ocorrencia = New VB6FixedString(2)
        sfp30MultVinc = New VB6FixedString(15)
        sfp30RemBsCtrPrev = New VB6FixedString(15)
        sfp30BaseCalc13 = New VB6FixedString(15)
        sfp30Rem13SalPrevSoc = New VB6FixedString(15)
        sfp30Fill2 = New VB6FixedString(98)
        sfp30FinalLin = New VB6FixedString(1)
    End Sub

    ''' <summary>
    ''' Struct copy of Me followed by a per-field Clone, as in the other five structures; the order
    ''' follows the declarations.
    ''' </summary>
    Public Function Clone() As TD_Sefip430
        Dim e As TD_Sefip430 = Me
        e.sfp30TpReg = sfp30TpReg.Clone()
        e.sfp30TpInscr = sfp30TpInscr.Clone()
        e.sfp30NrInscr = sfp30NrInscr.Clone()
        e.sfp30TpInscrTom = sfp30TpInscrTom.Clone()
        e.sfp30NrInscrTom = sfp30NrInscrTom.Clone()
        e.sfp30NrFun = sfp30NrFun.Clone()
        e.sfp30DtAdm = sfp30DtAdm.Clone()
        e.sfp30CatTrab = sfp30CatTrab.Clone()
        e.sfp30NoFun = sfp30NoFun.Clone()
        e.sfp30MtFun = sfp30MtFun.Clone()
        e.sfp30NCart = sfp30NCart.Clone()
        e.sfp30SCart = sfp30SCart.Clone()
        e.sfp30DtOpc = sfp30DtOpc.Clone()
        e.sfp30DtNas = sfp30DtNas.Clone()
        e.sfp30CodCBO = sfp30CodCBO.Clone()
        e.sfp30RemunSem13 = sfp30RemunSem13.Clone()
        e.sfp30Remun13 = sfp30Remun13.Clone()
        e.sfp30ClasseContr = sfp30ClasseContr.Clone()
        e.sfp30Ocorrencia = sfp30Ocorrencia.Clone()
        e.sfp30MultVinc = sfp30MultVinc.Clone()
        e.sfp30RemBsCtrPrev = sfp30RemBsCtrPrev.Clone()
        e.sfp30BaseCalc13 = sfp30BaseCalc13.Clone()
        e.sfp30Rem13SalPrevSoc = sfp30Rem13SalPrevSoc.Clone()
        e.sfp30Fill2 = sfp30Fill2.Clone()
        e.sfp30FinalLin = sfp30FinalLin.Clone()
        Return e
    End Function

    ''' <summary>
    ''' Returns the typed copy as Object for ICloneable callers, who must unbox it to TD_Sefip430.
    ''' </summary>
    Private Function ICloneable_Clone() As Object Implements System.ICloneable.Clone
        Return Clone()
    End Function
End Structure
