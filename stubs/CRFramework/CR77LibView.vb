' Stand-in for the vendor's CR77LibView: the main window's shared routines (the MDI form, the
' companies of the user, the module's start, customisations, help, progress), written from their
' callers. Online help is not rebuilt: asking for it says which file was asked for.
Imports CR77Lib
Imports CR77LibLogin

Namespace CR77LibView

    Public Module CR77LibView

        ''' <summary>The main window, set by CR_s76SetMDI; reached late-bound by the forms.</summary>
        Public FMDI As Object
        ''' <summary>The screen the main window stands on (0 the first), as the main window keeps it.</summary>
        Public FMDINroTela As Short

        Public Sub CR_s76SetMDI(ByVal pForm As Object)
            FMDI = pForm
        End Sub

        ''' <summary>
        ''' Fills the main window's cbEmpresa with "code - name" of the companies the user may use:
        ''' all of EMPRESA for level 0, else those of his profiles' branches. False when there is none.
        ''' </summary>
        Public Function CR_f76CarregaEmpresasUsuario() As Boolean
            Dim rs As ADODB.Recordset
            If HSIS.UsrNivel = 0 Then
                rs = fConsulta("SELECT empCodEmpresa, empRazaoSocial FROM EMPRESA ORDER BY empCodEmpresa")
            Else
                rs = fConsulta("SELECT empCodEmpresa, empRazaoSocial FROM EMPRESA WHERE empCodEmpresa IN (SELECT PF.CodEmpresa FROM SIS_PERFIL_FILIAL PF, SIS_USUARIO_PERFIL UP" &
                               " WHERE PF.CodPerfil = UP.CodPerfil AND UP.CodUsuario = ?) ORDER BY empCodEmpresa", UCase(HSIS.UsrNome))
            End If
            FMDI.cbEmpresa.Clear()
            Do While Not rs.EOF
                FMDI.cbEmpresa.AddItem(rs.Fields(0).Value & " - " & rs.Fields(1).Value)
                rs.MoveNext()
            Loop
            If FMDI.cbEmpresa.Items.Count = 0 Then
                MsgBox("Não há empresas liberadas para o usuário " & HSIS.UsrNome & ".", MsgBoxStyle.Critical, "Empresas")
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Starts the module for the user: refuses a second copy, and reads his idle-time limit and
        ''' hour restriction (SIS_USUARIO). False when the user is not registered.
        ''' </summary>
        Public Function CR_f77Inicializa(ByVal pPrevInstance As Boolean, ByVal pComando As String, ByVal pNroModulo As Short) As Boolean
            If pPrevInstance Then
                MsgBox("O módulo já está em execução.", MsgBoxStyle.Critical, "Inicialização")
                Return False
            End If
            Dim rs As ADODB.Recordset = fConsulta("SELECT TempoMaxInatividade, RestricaoHorario FROM SIS_USUARIO WHERE Codigo = ?", UCase(HSIS.UsrNome))
            If rs.EOF Then Return False
            I_TempoMaxInatividade = Val("" & rs.Fields(0).Value)
            I_RestricaoHorario = Val("" & rs.Fields(1).Value)
            oAudit.CR_aUserID = UCase(HSIS.UsrNome)
            Return True
        End Function

        ''' <summary>
        ''' Starts the chosen company: the company whose registers of each kind it uses
        ''' (EMPRESA_DESCRITOR; without a row, its own). False when the company is not registered.
        ''' </summary>
        Public Function CR_f77IniciaEmpresa() As Boolean
            If fValor("SELECT empCodEmpresa FROM EMPRESA WHERE empCodEmpresa = ?", HSIS.CodEmpresa) = "" Then Return False
            Dim rs As ADODB.Recordset = fConsulta("SELECT * FROM EMPRESA_DESCRITOR WHERE dcrCodEmpresa = ?", HSIS.CodEmpresa)
            P_EmpCCusto = fDescritor(rs, "dcrCodEmpCCusto")
            P_EmpLotac = fDescritor(rs, "dcrCodEmpLotac")
            P_EmpPlnContbl = fDescritor(rs, "dcrCodEmpPlnContbl")
            P_EmpCargo = fDescritor(rs, "dcrCodEmpCargo")
            P_EmpRubrica = fDescritor(rs, "dcrCodEmpRubrica")
            P_EmpTpFolha = fDescritor(rs, "dcrCodEmpTpFolha")
            P_EmpBenef = fDescritor(rs, "dcrCodEmpBenef")
            P_EmpEquip = fDescritor(rs, "dcrCodEmpEquip")
            P_EmpExMed = fDescritor(rs, "dcrCodEmpExMed")
            P_EmpHorar = fDescritor(rs, "dcrCodEmpHorar")
            P_EmpPrest = fDescritor(rs, "dcrCodEmpPrest")
            P_EmpTabSalar = fDescritor(rs, "dcrCodEmpTabSalar")
            P_InsNumMatr = If(rs.EOF, 0, Val("" & rs.Fields("dcrInsNumMatr").Value))
            oModObj.CR_CodEmpresa = HSIS.CodEmpresa
            Return True
        End Function

        Private Function fDescritor(ByVal rs As ADODB.Recordset, ByVal pCampo As String) As String
            If rs.EOF OrElse Trim("" & rs.Fields(pCampo).Value) = "" Then Return HSIS.CodEmpresa
            Return Trim("" & rs.Fields(pCampo).Value)
        End Function

        ''' <summary>Asks before the module closes; True (cancel) when the user answers No.</summary>
        Public Function CR_f76ConfirmaEncerramento() As Boolean
            Return MsgBox("Deseja encerrar o módulo?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Encerramento") = MsgBoxResult.No
        End Function

        ''' <summary>True when a program with that name or window title runs.</summary>
        Public Function CR_f76Executando(ByVal pNome As String) As Boolean
            For Each p As Process In Process.GetProcesses()
                Try
                    If InStr(p.MainWindowTitle, pNome, CompareMethod.Text) > 0 Or StrComp(p.ProcessName, pNome, CompareMethod.Text) = 0 Then Return True
                Catch
                End Try
            Next
            Return False
        End Function

        ''' <summary>The help file's path: the file in the program's folder.</summary>
        Public Function CR_f76SetCaminhoAjuda(ByVal pArquivo As String) As String
            Return IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, pArquivo)
        End Function

        ''' <summary>Help stand-in: says which help file was asked for.</summary>
        Public Sub CR_s77ObtemAjuda(ByVal pArquivo As String)
            MsgBox("Ajuda solicitada: " & pArquivo, MsgBoxStyle.Information, "Ajuda")
        End Sub

        ''' <summary>
        ''' Puts the module's customisations (SIS_CUSTOMIZACAO) in the Customização menu: the first
        ''' in mnuCustomOpc(0), whose handler runs it, the others as items after it.
        ''' </summary>
        Public Function CR_f77CarregaCustomizacoes() As Boolean
            Dim rs As ADODB.Recordset = fConsulta("SELECT CodCustom, Descricao FROM SIS_CUSTOMIZACAO WHERE NroModulo = ? ORDER BY CodCustom", HSIS.NroModulo)
            ' Without any, the designer's "<lista vazia>" item stays, disabled.
            FMDI.mnuCustomOpc(0).Enabled = Not rs.EOF
            Dim i As Integer = 0
            Do While Not rs.EOF
                Dim sCod As String = "" & rs.Fields(0).Value
                If i = 0 Then
                    FMDI.mnuCustomOpc(0).Text = "" & rs.Fields(1).Value
                    FMDI.mnuCustomOpc(0).Tag = sCod
                Else
                    Dim item As New ToolStripMenuItem(CStr("" & rs.Fields(1).Value))
                    AddHandler item.Click, Sub() CR_s77ExecutaCustomizacao(HSIS.NroModulo, sCod)
                    FMDI.mnuCustom.DropDownItems.Add(item)
                End If
                i += 1
                rs.MoveNext()
            Loop
            Return True
        End Function

        Private ReadOnly mCustomizacoes As New List(Of Process)

        ''' <summary>Runs a customisation: the program that its row names.</summary>
        Public Sub CR_s77ExecutaCustomizacao(ByVal pNroModulo As Short, ByVal pCodCustom As String)
            Dim sComando As String = fValor("SELECT Comando FROM SIS_CUSTOMIZACAO WHERE NroModulo = ? AND CodCustom = ?", pNroModulo, pCodCustom)
            If sComando = "" Then
                MsgBox("Customização " & pCodCustom & " não cadastrada.", MsgBoxStyle.Critical, "Customização")
                Exit Sub
            End If
            mCustomizacoes.Add(Process.Start(New ProcessStartInfo(sComando) With {.UseShellExecute = True}))
        End Sub

        ''' <summary>Closes the customisations still running.</summary>
        Public Sub CR_s77FechaCustomizacoes()
            For Each p As Process In mCustomizacoes
                If Not p Is Nothing AndAlso Not p.HasExited Then p.CloseMainWindow()
            Next
            mCustomizacoes.Clear()
        End Sub

        ''' <summary>
        ''' Centres a form in the main window's client area (an MDI child), on the main window (another
        ''' form), or on the screen before there is one. In pixels: a VB6Form's own Left/Top/Width/Height are twips.
        ''' </summary>
        Public Sub CR_s76CenterForm(ByVal pForm As Object)
            Dim f As Form = pForm
            Dim rArea As Rectangle = Screen.PrimaryScreen.WorkingArea
            If f.IsMdiChild Then
                rArea = New Rectangle(Point.Empty, f.Parent.ClientSize)
            ElseIf Not FMDI Is Nothing Then
                rArea = CType(FMDI, Form).Bounds
            End If
            f.Location = New Point(rArea.Left + Math.Max(0, (rArea.Width - f.Width) \ 2), rArea.Top + Math.Max(0, (rArea.Height - f.Height) \ 2))
        End Sub

        ''' <summary>Places a form as it opens: centred in the main window.</summary>
        Public Function CR_f76Setaform(ByVal pForm As Object) As Boolean
            CR_s76CenterForm(pForm)
            Return True
        End Function

        ''' <summary>The customer's background picture; the stand-in has no pictures, so the window keeps its own.</summary>
        Public Sub CR_s76SetaImgFundo(ByVal pCustomID As String)
        End Sub

        ''' <summary>Progress of a process: pTipo 2 opens the window titled pTitulo, 1 moves the bar.</summary>
        Public Function CR_fSetProgresso(ByVal pTitulo As String, ByVal pTipo As Short, ByVal pMensagem As String, ByVal pMensagem2 As String, ByVal pPercentual As Object) As Boolean
            If pTipo = 2 Then oProgresso.CR_iTituloJanela = pTitulo
            Return oProgresso.CR_SetProgresso(Trim(pMensagem & " " & pMensagem2), pPercentual)
        End Function

    End Module

End Namespace
