''' <summary>
''' Describes another 360-character fixed-width record, made of 32 VB6FixedString fields whose
''' widths are set in InitializeUDT and sum to 360 in declaration order. The fields of a default
''' value are Nothing, so the record must be initialized through New(True) or InitializeUDT before
''' use. Clone yields a copy in which every field is its own object, and the private ICloneable
''' member exposes that copy through the interface.
''' </summary>
Friend Structure TD_Sefip410
    Implements System.ICloneable

    ''' <summary>
    ''' These fields hold only references until InitializeUDT runs, so using one before then fails
    ''' with a null reference.
    ''' </summary>
    Public sfp10TpReg As VBLibrary.VB6FixedString
    Public sfp10TpInscr As VBLibrary.VB6FixedString
    Public sfp10NrInscr As VBLibrary.VB6FixedString
    Public sfp10Fill1 As VBLibrary.VB6FixedString
    Public sfp10NoEmp As VBLibrary.VB6FixedString
    Public sfp10Lograd As VBLibrary.VB6FixedString
    Public sfp10Bairro As VBLibrary.VB6FixedString
    Public sfp10CdCep As VBLibrary.VB6FixedString
    Public sfp10Cidade As VBLibrary.VB6FixedString
    Public sfp10UF As VBLibrary.VB6FixedString
    Public sfp10Telef As VBLibrary.VB6FixedString
    Public sfp10IdAltEnder As VBLibrary.VB6FixedString
    Public sfp10AtvEc As VBLibrary.VB6FixedString
    Public sfp10IdAltAtvEc As VBLibrary.VB6FixedString
    Public sfp10AliqSAT As VBLibrary.VB6FixedString
    Public sfp10CdCen As VBLibrary.VB6FixedString
    Public sfp10Simples As VBLibrary.VB6FixedString
    Public sfp10FPAS As VBLibrary.VB6FixedString
    Public sfp10Terc As VBLibrary.VB6FixedString
    Public sfp10CodGPS As VBLibrary.VB6FixedString
    Public sfp10IsencaoFilantr As VBLibrary.VB6FixedString
    Public sfp10SalFam As VBLibrary.VB6FixedString
    Public sfp10SalMater As VBLibrary.VB6FixedString
    Public sfp10ContrDesc As VBLibrary.VB6FixedString
    Public sfp10IdVlrNP As VBLibrary.VB6FixedString
    Public sfp10VlrDevPrev As VBLibrary.VB6FixedString
    Public sfp10Banco As VBLibrary.VB6FixedString
    Public sfp10Agencia As VBLibrary.VB6FixedString
    Public sfp10CtaCorrente As VBLibrary.VB6FixedString
    Public sfp10Fill2 As VBLibrary.VB6FixedString
    Public sfp10Fill3 As VBLibrary.VB6FixedString
    Public sfp10FinalLin As VBLibrary.VB6FixedString

    ''' <summary>
    ''' The Boolean argument is ignored; the parameter exists because a structure cannot declare a
    ''' parameterless constructor, and this gives callers a way to get a fully sized record.
    ''' </summary>
    Public Sub New(ByVal dummyArg As Boolean)
        InitializeUDT()
    End Sub

    ''' <summary>
    ''' A field's position is the sum of the widths before it. For example, sfp10NrInscr follows 2 +
    ''' 1 characters, so it spans characters 4 to 17. Changing any width shifts every later field,
    ''' and the total no longer comes to 360.
    ''' </summary>
    Public Sub InitializeUDT()
        sfp10TpReg = New VBLibrary.VB6FixedString(2)
        sfp10TpInscr = New VBLibrary.VB6FixedString(1)
        sfp10NrInscr = New VBLibrary.VB6FixedString(14)
        sfp10Fill1 = New VBLibrary.VB6FixedString(36)
        sfp10NoEmp = New VBLibrary.VB6FixedString(40)
        sfp10Lograd = New VBLibrary.VB6FixedString(50)
        sfp10Bairro = New VBLibrary.VB6FixedString(20)
        sfp10CdCep = New VBLibrary.VB6FixedString(8)
        sfp10Cidade = New VBLibrary.VB6FixedString(20)
        sfp10UF = New VBLibrary.VB6FixedString(2)
        sfp10Telef = New VBLibrary.VB6FixedString(12)
        sfp10IdAltEnder = New VBLibrary.VB6FixedString(1)
        sfp10AtvEc = New VBLibrary.VB6FixedString(7)
        sfp10IdAltAtvEc = New VBLibrary.VB6FixedString(1)
        sfp10AliqSAT = New VBLibrary.VB6FixedString(2)
        sfp10CdCen = New VBLibrary.VB6FixedString(1)
        sfp10Simples = New VBLibrary.VB6FixedString(1)
        sfp10FPAS = New VBLibrary.VB6FixedString(3)
        sfp10Terc = New VBLibrary.VB6FixedString(4)
        sfp10CodGPS = New VBLibrary.VB6FixedString(4)
        sfp10IsencaoFilantr = New VBLibrary.VB6FixedString(5)
        ' The three 15-character fields cover characters 235 to 279. Together with the 1-character
        ' field and the 14-character field after them, this run ends at character 294.
        sfp10SalFam = New VBLibrary.VB6FixedString(15)
        sfp10SalMater = New VBLibrary.VB6FixedString(15)
        sfp10ContrDesc = New VBLibrary.VB6FixedString(15)
        sfp10IdVlrNP = New VBLibrary.VB6FixedString(1)
        sfp10VlrDevPrev = New VBLibrary.VB6FixedString(14)
        sfp10Banco = New VBLibrary.VB6FixedString(3)
        sfp10Agencia = New VBLibrary.VB6FixedString(4)
        sfp10CtaCorrente = New VBLibrary.VB6FixedString(9)
        ' sfp10Fill2 covers characters 311 to 355 and sfp10Fill3 covers 356 to 359, so the final
        ' field, sfp10FinalLin, lands on character 360.
        sfp10Fill2 = New VBLibrary.VB6FixedString(45)
        sfp10Fill3 = New VBLibrary.VB6FixedString(4)
        sfp10FinalLin = New VBLibrary.VB6FixedString(1)
    End Sub

    ''' <summary>
    ''' Copying Me duplicates the structure but not the objects its fields refer to. Every one of
    ''' the 32 fields is then replaced by its own Clone(), so changes made through the copy leave
    ''' the original untouched. Any field added later must be cloned here as well.
    ''' </summary>
    Public Function Clone() As TD_Sefip410
        Dim vCopia As TD_Sefip410 = Me
        vCopia.sfp10TpReg = sfp10TpReg.Clone()
        vCopia.sfp10TpInscr = sfp10TpInscr.Clone()
        vCopia.sfp10NrInscr = sfp10NrInscr.Clone()
        vCopia.sfp10Fill1 = sfp10Fill1.Clone()
        vCopia.sfp10NoEmp = sfp10NoEmp.Clone()
        vCopia.sfp10Lograd = sfp10Lograd.Clone()
        vCopia.sfp10Bairro = sfp10Bairro.Clone()
        vCopia.sfp10CdCep = sfp10CdCep.Clone()
        vCopia.sfp10Cidade = sfp10Cidade.Clone()
        vCopia.sfp10UF = sfp10UF.Clone()
        vCopia.sfp10Telef = sfp10Telef.Clone()
        vCopia.sfp10IdAltEnder = sfp10IdAltEnder.Clone()
        vCopia.sfp10AtvEc = sfp10AtvEc.Clone()
        vCopia.sfp10IdAltAtvEc = sfp10IdAltAtvEc.Clone()
        vCopia.sfp10AliqSAT = sfp10AliqSAT.Clone()
        vCopia.sfp10CdCen = sfp10CdCen.Clone()
        vCopia.sfp10Simples = sfp10Simples.Clone()
        vCopia.sfp10FPAS = sfp10FPAS.Clone()
        vCopia.sfp10Terc = sfp10Terc.Clone()
        vCopia.sfp10CodGPS = sfp10CodGPS.Clone()
        vCopia.sfp10IsencaoFilantr = sfp10IsencaoFilantr.Clone()
        vCopia.sfp10SalFam = sfp10SalFam.Clone()
        vCopia.sfp10SalMater = sfp10SalMater.Clone()
        vCopia.sfp10ContrDesc = sfp10ContrDesc.Clone()
        vCopia.sfp10IdVlrNP = sfp10IdVlrNP.Clone()
        vCopia.sfp10VlrDevPrev = sfp10VlrDevPrev.Clone()
        vCopia.sfp10Banco = sfp10Banco.Clone()
        vCopia.sfp10Agencia = sfp10Agencia.Clone()
        vCopia.sfp10CtaCorrente = sfp10CtaCorrente.Clone()
        vCopia.sfp10Fill2 = sfp10Fill2.Clone()
        vCopia.sfp10Fill3 = sfp10Fill3.Clone()
        vCopia.sfp10FinalLin = sfp10FinalLin.Clone()
        Return vCopia
    End Function

    ''' <summary>
    ''' This private interface implementation returns the typed Clone result boxed as Object.
    ''' </summary>
    Private Function ICloneable_Clone() As Object Implements System.ICloneable.Clone
        Return Clone()
    End Function
End Structure
