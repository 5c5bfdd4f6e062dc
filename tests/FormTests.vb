''' <summary>The jobs through FrmFormar, started as the program starts (see Apoio.NoPrograma).</summary>
Public Class FormTests
    ''' <summary>
    ''' Single throws on zero or on several grids, so the test fails at once if f.Grid ever holds
    ''' other than exactly one DataGridView.
    ''' </summary>
    Private Shared Function Grade(f As FrmFormar) As DataGridView
        Return f.Grid.Controls.OfType(Of DataGridView)().Single()
    End Function

    ''' <summary>
    ''' Reads NFunc from each record in the order the records come, so the asserted arrays check
    ''' both which employees are listed and their order.
    ''' </summary>
    Private Shared Function Listados(f As FrmFormar) As String()
        Return (From r In f.Grid.Table.Records Select CStr(r.GetValue("NFunc"))).ToArray()
    End Function

    ''' <summary>
    ''' Keeps only records whose Marca converts to True, returning their NFunc in record order.
    ''' </summary>
    Private Shared Function Marcados(f As FrmFormar) As String()
        Return (From r In f.Grid.Table.Records Where CBool(r.GetValue("Marca")) Select CStr(r.GetValue("NFunc"))).ToArray()
    End Function

    <Fact> Sub Arranque_AbreCentradoComVersaoEFuncionarios()
        Prepara()
        NoPrograma(Function(f) {
            Sub()
                Assert.Equal("Versão: " & GetType(FrmFormar).Assembly.GetName().Version.ToString(), f.Lb_Versao.Text)
                ' Expected Left is half the working width minus half the form width. For example,
                ' 1920 and 800 give 960 - 400 = 560; integer division drops odd halves, so a width
                ' of 801 also gives 560.
                Assert.Equal(Screen.PrimaryScreen.WorkingArea.Width \ 2 - f.Width \ 2, f.Left)
                Assert.Equal({"1", "2", "3"}, Listados(f))
                Assert.Equal("formacao_testes", mySession.NomeBaseDados)
            End Sub})
    End Sub

    ''' <summary>
    ''' Unlike the other tests, this one calls no Prepara and passes bLigacao:=False. Its checks
    ''' expect the file named by the first command-line argument to mention the formacao database,
    ''' and the session to hold a non-empty connection string.
    ''' </summary>
    <Fact> Sub Arranque_SemFicheiroCriaLigacao()
        NoPrograma(Function(f) {
            Sub()
                ' GetCommandLineArgs()(0) is the executable path, so index 1 is the first real
                ' argument, read here as a file path.
                Assert.Contains("BaseDados=formacao", File.ReadAllText(Environment.GetCommandLineArgs()(1)))
                Assert.NotEqual("", mySession.ConnectionString)
            End Sub}, bLigacao:=False)
    End Sub

    <Fact> Sub Codigos_MostraNomeRecusaDesconhecidoEObrigatorios()
        Prepara()
        Insere("TRAININGSITUATIONS", "S1", "Concluída")
        NoPrograma(Function(f) {
            Sub()
                f.Tb_Sit.Select()
                Teclas("type", "S1")
            End Sub,
            Sub() Teclas("key", "Tab"),
            Sub()
                ' After Tab, the known code S1 shows its description in Lb_Sit and focus moves on
                ' to Tb_Per.
                Assert.Equal("Concluída", f.Lb_Sit.Text)
                Assert.True(f.Tb_Per.Focused)
                Teclas("type", "P9")
            End Sub,
            Sub() Teclas("key", "Tab"),
            Sub()
                ' P9 was never inserted, so leaving Tb_Per raises exactly one message, empties the
                ' box and keeps focus there.
                Assert.Equal(1, Mensagens)
                Assert.Equal("", f.Tb_Per.Text)
                Assert.True(f.Tb_Per.Focused)
                ' The final step expects focus to stay on Tb_Entidade after Tab, so a blank
                ' required code also holds the focus.
                f.Tb_Entidade.Select()
                Teclas("key", "Tab")
            End Sub,
            Sub() Assert.True(f.Tb_Entidade.Focused)})
    End Sub

    <Fact> Sub ListaDeEscolha_PoeOCodigoOuDeixaACaixa()
        Prepara()
        Insere("OPERATINGCOMPANIES", "E1", "Entidade Um")
        Insere("OPERATINGCOMPANIES", "E2", "Entidade Dois")
        Insere("TRAININGSITUATIONS", "S1", "Concluída")
        NoPrograma(Function(f) {
            Sub()
                ' The keys are queued through Depois before the click because they are meant for
                ' the list the click opens; Down then Return moves to the second entry, which the
                ' next step asserts is E2.
                Depois(Sub() Teclas("key", "Down", "Return"))
                f.Bt_Entidade.PerformClick()
            End Sub,
            Sub()
                Assert.Equal("E2", f.Tb_Entidade.Text)
                Assert.Equal("Entidade Dois", f.Lb_Entidade.Text)
                ' Situação, where the choice left the focus, needs a code before focus may go back.
                f.Tb_Sit.Text = "S1"
                f.Tb_Entidade.Select()
                ' Ctrl+L is sent as separate keydown, key and keyup steps, with ctrl held across
                ' them.
                Teclas("keydown", "ctrl")
            End Sub,
            Sub() Teclas("key", "l"),
            Sub() Teclas("keyup", "ctrl"),
            Sub()
                ' IsType fails on any active form other than a Geral.Lista, and the title must
                ' name the entity list.
                Assert.Equal("Lista de Entidades", Assert.IsType(Of Geral.Lista)(Form.ActiveForm).Titulo)
                ' Escape closes the list without a choice, so the code already in Tb_Entidade is
                ' kept, as the last step asserts.
                Teclas("key", "Escape")
            End Sub,
            Sub() Assert.Equal("E2", f.Tb_Entidade.Text)})
    End Sub

    <Fact> Sub Filtros_RecarregamAGrelha()
        Prepara()
        Insere("Departamentos", "D1", "Produção")
        NoPrograma(Function(f) {
            Sub()
                f.Tb_Dep.Select()
                Teclas("type", "D1")
            End Sub,
            Sub() Teclas("key", "Tab"),
            Sub()
                Assert.Equal("Produção", f.Lb_Dep.Text)
                ' Once D1 is accepted, only employees 1 and 3 remain in the grid.
                Assert.Equal({"1", "3"}, Listados(f))
                ' No employee matches number 9, so after the reload the grid is hidden rather than
                ' shown empty.
                f.Tb_Func_1.Text = "9"
                f.Bt_Carga.PerformClick()
            End Sub,
            Sub() Assert.False(f.Grid.Visible)})
    End Sub

    <Fact> Sub BarraDeFiltro_EstreitaEMarcarSoMarcaEsses()
        Prepara()
        NoPrograma(Function(f) {
            Sub()
                ' Find with searchAllChildren True also searches nested controls for the filter
                ' box named Nome.
                Dim caixa = f.Grid.Controls.Find("Nome", True).Single()
                Assert.Equal("(Todos)", caixa.Controls(0).Text)
                caixa.Select()
                Teclas("type", "an")
            End Sub,
            Sub()
                Assert.Equal({"1"}, Listados(f))
                f.Bt_Marcar.PerformClick()
                ' DataTable.Select with the Boolean column as the filter returns rows where Marca
                ' is True. One row means the employees hidden by the filter stayed unmarked.
                Assert.Equal(1, CType(f.Grid.DataSource, DataTable).Select("Marca").Length)
            End Sub})
    End Sub

    <Fact> Sub Marcar_DepoisDesmarcar_EUmaLinhaAMao()
        Prepara()
        NoPrograma(Function(f) {
            Sub()
                f.Bt_Marcar.PerformClick()
                Assert.Equal({"1", "2", "3"}, Marcados(f))
                ' The button toggles: after marking all, its caption becomes &Desmarcar, and the
                ' second click clears every mark.
                Assert.Equal("&Desmarcar", f.Bt_Marcar.Text)
                f.Bt_Marcar.PerformClick()
                Assert.Empty(Marcados(f))
                Dim g = Grade(f)
                ' Row index 1 is the second row, employee 2, so clicking the centre of its Marca
                ' cell should tick only that employee.
                Dim r = g.GetCellDisplayRectangle(g.Columns("Marca").Index, 1, False)
                ' The rectangle is in grid coordinates and the mouse needs screen ones. A cell at
                ' (10,20) sized 30x22 gives the centre (25,31) before conversion.
                Dim p = g.PointToScreen(New Drawing.Point(r.X + r.Width \ 2, r.Y + r.Height \ 2))
                Teclas("mousemove", CStr(p.X), CStr(p.Y), "click", "1")
            End Sub,
            Sub() Assert.Equal({"2"}, Marcados(f))})
    End Sub

    <Fact> Sub Confirmar_GravaOsMarcadosDepoisAtualiza()
        Prepara()
        ' marcaDois is reapplied before each confirm because a successful confirm clears both the
        ' fields and the marks. Records 0 and 2 are employees 1 and 3.
        Dim marcaDois = Sub(f As FrmFormar)
                            f.Tb_Hora.Text = "09:30" : f.Tb_Entidade.Text = "E1" : f.Tb_Sit.Text = "S1"
                            f.Tb_Obs.Text = "Curso d'Ouro"
                            f.Grid.Table.Records(0).SetValue("Marca", True)
                            f.Grid.Table.Records(2).SetValue("Marca", True)
                        End Sub
        NoPrograma(Function(f) {
            Sub()
                marcaDois(f)
                f.Tb_Horas.Text = "2"
                f.Bt_Conf.PerformClick()
                Assert.Equal("", f.Tb_Hora.Text)
                Assert.Empty(Marcados(f))
                ' ORDER BY NFunc makes the row order match the expected employee list.
                Dim dt = Consulta("SELECT NFunc, NHoras, Custo, Obs FROM ForPro ORDER BY NFunc")
                Assert.Equal({"1", "3"}, From r In dt.Rows.Cast(Of DataRow)() Select CStr(r("NFunc")))
                ' Custo was left empty, and the stored cost is 0.
                Assert.Equal(0D, CDec(dt.Rows(0)("Custo")))
                Assert.Equal("Curso d'Ouro", dt.Rows(0)("Obs"))
                ' After a second confirm with 4 hours, the table still holds two rows, both with 4
                ' hours, so the 2-hour rows were replaced rather than added to.
                marcaDois(f)
                f.Tb_Horas.Text = "4"
                f.Bt_Conf.PerformClick()
                Assert.Equal({4D, 4D}, From r In Consulta("SELECT NHoras FROM ForPro").Rows.Cast(Of DataRow)() Select CDec(r(0)))
                marcaDois(f)
                ' With no time, the confirm is refused with one message, checked in the next step,
                ' and ForPro keeps its two 4-hour rows.
                f.Tb_Hora.Text = ""
                f.Tb_Horas.Text = "8"
                f.Bt_Conf.PerformClick()
            End Sub,
            Sub()
                Assert.Equal(1, Mensagens)
                Assert.Equal({4D, 4D}, From r In Consulta("SELECT NHoras FROM ForPro").Rows.Cast(Of DataRow)() Select CDec(r(0)))
                marcaDois(f)
                f.Tb_Horas.Text = "6"
                ' Reloading with an employee number that matches no one leaves nothing to save, so
                ' the table stays unchanged.
                f.Tb_Func_1.Text = "9"
                f.Bt_Carga.PerformClick()
                f.Bt_Conf.PerformClick()
                Assert.Equal({4D, 4D}, From r In Consulta("SELECT NHoras FROM ForPro").Rows.Cast(Of DataRow)() Select CDec(r(0)))
            End Sub})
    End Sub

    <Fact> Sub Horas_SoAlgarismosESeparadorDuasCasasAoSair()
        Prepara()
        ' The separator comes from the current culture, so the expectations hold whether the
        ' culture uses a comma or a dot.
        Dim sep = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
        NoPrograma(Function(f) {
            Sub()
                f.Tb_Horas.Select()
                ' From 1a2,5,3 the letter is dropped, the first comma becomes the separator and
                ' the second comma is ignored, giving 12, separator, 53.
                Teclas("type", "1a2,5,3")
            End Sub,
            Sub()
                Assert.Equal("12" & sep & "53", f.Tb_Horas.Text)
                Teclas("key", "Tab")
            End Sub,
            Sub()
                ' Leaving the box reformats the value with two decimals in the culture's own
                ' format.
                Assert.Equal(12.53D.ToString("n2"), f.Tb_Horas.Text)
                ' Tab moved focus to Tb_Custo, and a lone letter there ends up as zero with two
                ' decimals.
                Teclas("type", "x")
            End Sub,
            Sub() Teclas("key", "Tab"),
            Sub()
                Assert.Equal(0D.ToString("n2"), f.Tb_Custo.Text)
                ' A pasted value with two separators keeps only the first, so 1, 2, 3 becomes 1,
                ' separator, 23.
                Clipboard.SetText("1" & sep & "2" & sep & "3")
                f.Tb_Horas.Text = ""
                f.Tb_Horas.Select()
                Teclas("key", "ctrl+v")
            End Sub,
            Sub()
                Assert.Equal("1" & sep & "23", f.Tb_Horas.Text)
                f.Tb_Custo.Text = ""
                f.Tb_Custo.Select()
                ' Tb_Custo applies the same paste rule as Tb_Horas.
                Teclas("key", "ctrl+v")
            End Sub,
            Sub() Assert.Equal("1" & sep & "23", f.Tb_Custo.Text)})
    End Sub

    <Fact> Sub Cancelar_LimpaFormacaoFiltrosOuAmbos()
        Prepara()
        Dim preenche = Sub(f As FrmFormar)
                           f.Tb_Hora.Text = "10:00" : f.Tb_Func_1.Text = "3" : f.Bt_Carga.PerformClick()
                       End Sub
        NoPrograma(Function(f) {
            Sub()
                preenche(f)
                ' This cancel clears only the training fields, so the filtered list of employee 3
                ' stays.
                f.bt_cancelar_Form.PerformClick()
                Assert.Equal("", f.Tb_Hora.Text)
                Assert.Equal({"3"}, Listados(f))
                preenche(f)
                ' This cancel resets only the filters, so the time survives and all three
                ' employees return.
                f.bt_Cancelar_Func.PerformClick()
                Assert.Equal("10:00", f.Tb_Hora.Text)
                Assert.Equal({"1", "2", "3"}, Listados(f))
                preenche(f)
                f.Bt_Cancelar_Geral.PerformClick()
                Assert.Equal("", f.Tb_Hora.Text)
                Assert.Equal({"1", "2", "3"}, Listados(f))
            End Sub})
    End Sub

    <Fact> Sub Teclas_EnterAvancaEscapeRecuaSairFecha()
        Prepara()
        NoPrograma(Function(f) {
            Sub()
                f.Tb_Horas.Select()
                ' Return moves focus forward to Tb_Custo, and the Escape in the next step moves it
                ' back to Tb_Horas.
                Teclas("key", "Return")
            End Sub,
            Sub()
                Assert.True(f.Tb_Custo.Focused)
                Teclas("key", "Escape")
            End Sub,
            Sub() Assert.True(f.Tb_Horas.Focused),
            Sub()
                f.Bt_sair.PerformClick()
                ' Sair must close and dispose the form, not merely hide it.
                Assert.True(f.IsDisposed)
            End Sub})
    End Sub
End Class
