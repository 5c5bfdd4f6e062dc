''' <summary>The data side of jobs 2, 4 and 7, through CL_Validacoes and CL_Dados against MariaDB.</summary>
Public Class DadosTests
    ''' <summary>
    ''' xUnit makes a new instance for each test, so every test starts from the emptied database
    ''' holding Empresa and employees 1 to 3.
    ''' </summary>
    Public Sub New()
        Prepara()
    End Sub

    <Fact> Sub Codigo_ConhecidoDaONome_DesconhecidoDaZero()
        Insere("OPERATINGCOMPANIES", "E1", "Entidade Um")
        Dim v As New CL_Validacoes
        Assert.Equal({"1", "Entidade Um"}, v.Entidades("E1"))
        Assert.Equal({"0"}, v.Entidades("E9"))
        ' A code holding a quote must give the unknown answer rather than break the query.
        Assert.Equal({"0"}, v.Entidades("O'X"))
    End Sub

    <Fact> Sub Horario_LeOsHorarios()
        Insere("TRAININGTIMETABLES", "H1", "Laboral")
        Insere("TRAININGINITIATIVES", "I1", "Iniciativa")
        Dim v As New CL_Validacoes
        Assert.Equal({"1", "Laboral"}, v.Horarios("H1"))
        ' I1 exists only among the initiatives, so a match there must not count as a timetable.
        Assert.Equal({"0"}, v.Horarios("I1"))
    End Sub

    <Fact> Sub Seccao_DentroDoDepartamento()
        Insere("Seccoes", "S1", "Montagem", "D1")
        Insere("Seccoes", "S2", "Pintura", "D2")
        Dim v As New CL_Validacoes
        Assert.Equal({"1", "Montagem"}, v.Seccoes("S1", "D1"))
        Assert.Equal({"0"}, v.Seccoes("S1", "D2"))
        Assert.Equal({"S2"}, From r In New CL_Dados().ListaSeccoes("D2").Rows.Cast(Of DataRow)() Select CStr(r("Código")))
    End Sub

    Private Function Funcionarios(sFunc1 As String, sFunc2 As String, sDep As String, sData As String, bForm As Boolean) As String()
        Return (From r In New CL_Dados().CarregaFunc(sFunc1, sFunc2, "", sDep, "", "", "", "", sData, bForm).Rows.Cast(Of DataRow)() Select CStr(r("NFunc"))).ToArray()
    End Function

    <Fact> Sub CarregaFunc_IntervaloFiltroEData()
        ' The range 0 to zzzzzz takes in every employee number, while 2 to 3 keeps only those two.
        Assert.Equal({"1", "2", "3"}, Funcionarios("0", "zzzzzz", "", "2099-01-01", False))
        Assert.Equal({"2", "3"}, Funcionarios("2", "3", "", "2099-01-01", False))
        Assert.Equal({"1", "3"}, Funcionarios("0", "zzzzzz", "D1", "2099-01-01", False))
        ' With 2021-06-01, employee 2, whose own date is that day, still passes and employee 3,
        ' dated 2023-03-15, does not, so the date bound is inclusive.
        Assert.Equal({"1", "2"}, Funcionarios("0", "zzzzzz", "", "2021-06-01", False))
    End Sub

    <Fact> Sub CarregaFunc_SemFormacaoRegistada()
        Insere("ForPro", "2", #2024-01-01#, "E1", "09:00", 1, 0, "", "S1", "", "", "", "", "", "", "")
        ' With bForm True, employee 2 drops out, the only one with a ForPro row.
        Assert.Equal({"1", "3"}, Funcionarios("0", "zzzzzz", "", "2099-01-01", True))
    End Sub

    <Fact> Sub GravaForPro_NovaDepoisAtualiza()
        Dim d As New CL_Dados
        Dim dt = d.LerForPro("1", "2024-05-02", "E1", "10:00")
        Dim r = dt.NewRow()
        r("NFunc") = "1" : r("Data") = "2024-05-02" : r("Tipo") = "E1" : r("Hora") = "10:00"
        r("NHoras") = 1.5 : r("Custo") = 0 : r("Obs") = "D'Ávila" : r("SitFReq") = "S1"
        dt.Rows.Add(r)
        Assert.True(d.GravaForPro(dt, False))

        dt = d.LerForPro("1", "2024-05-02", "E1", "10:00")
        Assert.Equal("D'Ávila", dt.Rows(0)("Obs"))
        dt.Rows(0)("NHoras") = 3
        ' The second save, with True, must change the existing row and not add one: the table then
        ' holds one row with NHoras 3.
        Assert.True(d.GravaForPro(dt, True))
        Dim todas = Consulta("SELECT NHoras FROM ForPro")
        Assert.Equal(1, todas.Rows.Count)
        Assert.Equal(3D, CDec(todas.Rows(0)("NHoras")))
    End Sub
End Class
