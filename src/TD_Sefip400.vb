''' <summary>
''' Holds one fixed-width record as a series of VB6FixedString fields, each sized in InitializeUDT,
''' whose widths in declaration order add up to 360 characters. A default value of the structure has
''' every field set to Nothing, so callers create it through New(True) or call InitializeUDT before
''' touching any field. Clone produces a copy whose field objects are separate from the original's,
''' and the ICloneable member returns that same copy as Object.
''' </summary>
Friend Structure TD_Sefip400
    Implements System.ICloneable

    ''' <summary>
    ''' Declared without sizes; each field stays Nothing until InitializeUDT assigns it a fixed
    ''' string of its own width.
    ''' </summary>
    Public sfp00TpReg As VBLibrary.VB6FixedString
    Public sfp00Fill1 As VBLibrary.VB6FixedString
    Public sfp00TpRemessa As VBLibrary.VB6FixedString
    Public sfp00TpResp As VBLibrary.VB6FixedString
    Public sfp00NrResp As VBLibrary.VB6FixedString
    Public sfp00EmpResp As VBLibrary.VB6FixedString
    Public sfp00Contato As VBLibrary.VB6FixedString
    Public sfp00Lograd As VBLibrary.VB6FixedString
    Public sfp00Bairro As VBLibrary.VB6FixedString
    Public sfp00CdCep As VBLibrary.VB6FixedString
    Public sfp00Cidade As VBLibrary.VB6FixedString
    Public sfp00UF As VBLibrary.VB6FixedString
    Public sfp00Telef As VBLibrary.VB6FixedString
    Public sfp00EMail As VBLibrary.VB6FixedString
    Public sfp00Compet As VBLibrary.VB6FixedString
    Public sfp00CodRec As VBLibrary.VB6FixedString
    Public sfp00IdRecFgts As VBLibrary.VB6FixedString
    Public sfp00ModParcel As VBLibrary.VB6FixedString
    Public sfp00DtRecFgts As VBLibrary.VB6FixedString
    Public sfp00IdRecGrps As VBLibrary.VB6FixedString
    Public sfp00DtRecGrps As VBLibrary.VB6FixedString
    Public sfp00IndiceRecGrps As VBLibrary.VB6FixedString
    Public sfp00TpInscrFornec As VBLibrary.VB6FixedString
    Public sfp00InscrFornec As VBLibrary.VB6FixedString
    Public sfp00Fill2 As VBLibrary.VB6FixedString
    Public sfp00FinalLin As VBLibrary.VB6FixedString

    ''' <summary>
    ''' Structures here cannot declare a parameterless constructor, so the Boolean parameter exists
    ''' only to give a constructor that runs InitializeUDT; its value is ignored.
    ''' </summary>
    Public Sub New(ByVal dummyArg As Boolean)
        InitializeUDT()
    End Sub

    ''' <summary>
    ''' Replaces every field with a new fixed string of that field's width, so calling it again on a
    ''' filled record discards the current contents. The widths total 360: the first two, 2 and 51,
    ''' take 53 characters, and the remaining twenty-four fields bring the sum to 360.
    ''' </summary>
    Public Sub InitializeUDT()
        sfp00TpReg = New VBLibrary.VB6FixedString(2)
        sfp00Fill1 = New VBLibrary.VB6FixedString(51)
        sfp00TpRemessa = New VBLibrary.VB6FixedString(1)
        sfp00TpResp = New VBLibrary.VB6FixedString(1)
        sfp00NrResp = New VBLibrary.VB6FixedString(14)
        sfp00EmpResp = New VBLibrary.VB6FixedString(30)
        sfp00Contato = New VBLibrary.VB6FixedString(20)
        sfp00Lograd = New VBLibrary.VB6FixedString(50)
        sfp00Bairro = New VBLibrary.VB6FixedString(20)
        sfp00CdCep = New VBLibrary.VB6FixedString(8)
        sfp00Cidade = New VBLibrary.VB6FixedString(20)
        sfp00UF = New VBLibrary.VB6FixedString(2)
        sfp00Telef = New VBLibrary.VB6FixedString(12)
        sfp00EMail = New VBLibrary.VB6FixedString(60)
        sfp00Compet = New VBLibrary.VB6FixedString(6)
        sfp00CodRec = New VBLibrary.VB6FixedString(3)
        sfp00IdRecFgts = New VBLibrary.VB6FixedString(1)
        sfp00ModParcel = New VBLibrary.VB6FixedString(1)
        sfp00DtRecFgts = New VBLibrary.VB6FixedString(8)
        sfp00IdRecGrps = New VBLibrary.VB6FixedString(1)
        sfp00DtRecGrps = New VBLibrary.VB6FixedString(8)
        sfp00IndiceRecGrps = New VBLibrary.VB6FixedString(7)
        sfp00TpInscrFornec = New VBLibrary.VB6FixedString(1)
        sfp00InscrFornec = New VBLibrary.VB6FixedString(14)
        sfp00Fill2 = New VBLibrary.VB6FixedString(18)
        sfp00FinalLin = New VBLibrary.VB6FixedString(1)
    End Sub

    ''' <summary>
    ''' Assigning Me to vCopia copies the structure, but the copied fields still point at the
    ''' original's fixed-string objects. Each field is therefore replaced by its own Clone(), so
    ''' editing the copy cannot change the original. A newly added field needs its own line here, or
    ''' the two values will share it.
    ''' </summary>
    Public Function Clone() As TD_Sefip400
        Dim vCopia As TD_Sefip400 = Me
        vCopia.sfp00TpReg = sfp00TpReg.Clone()
        vCopia.sfp00Fill1 = sfp00Fill1.Clone()
        vCopia.sfp00TpRemessa = sfp00TpRemessa.Clone()
        vCopia.sfp00TpResp = sfp00TpResp.Clone()
        vCopia.sfp00NrResp = sfp00NrResp.Clone()
        vCopia.sfp00EmpResp = sfp00EmpResp.Clone()
        vCopia.sfp00Contato = sfp00Contato.Clone()
        vCopia.sfp00Lograd = sfp00Lograd.Clone()
        vCopia.sfp00Bairro = sfp00Bairro.Clone()
        vCopia.sfp00CdCep = sfp00CdCep.Clone()
        vCopia.sfp00Cidade = sfp00Cidade.Clone()
        vCopia.sfp00UF = sfp00UF.Clone()
        vCopia.sfp00Telef = sfp00Telef.Clone()
        vCopia.sfp00EMail = sfp00EMail.Clone()
        vCopia.sfp00Compet = sfp00Compet.Clone()
        vCopia.sfp00CodRec = sfp00CodRec.Clone()
        vCopia.sfp00IdRecFgts = sfp00IdRecFgts.Clone()
        vCopia.sfp00ModParcel = sfp00ModParcel.Clone()
        vCopia.sfp00DtRecFgts = sfp00DtRecFgts.Clone()
        vCopia.sfp00IdRecGrps = sfp00IdRecGrps.Clone()
        vCopia.sfp00DtRecGrps = sfp00DtRecGrps.Clone()
        vCopia.sfp00IndiceRecGrps = sfp00IndiceRecGrps.Clone()
        vCopia.sfp00TpInscrFornec = sfp00TpInscrFornec.Clone()
        vCopia.sfp00InscrFornec = sfp00InscrFornec.Clone()
        vCopia.sfp00Fill2 = sfp00Fill2.Clone()
        vCopia.sfp00FinalLin = sfp00FinalLin.Clone()
        Return vCopia
    End Function

    ''' <summary>
    ''' This private, explicit ICloneable member returns the typed Clone result boxed as Object, so
    ''' callers that hold the interface get the same separate copy.
    ''' </summary>
    Private Function ICloneable_Clone() As Object Implements System.ICloneable.Clone
        Return Clone()
    End Function
End Structure
