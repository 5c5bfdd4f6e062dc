''' <summary>
''' Builds SQL text and runs it to read lookup tables, employees and ForPro rows, and to write
''' ForPro rows. Most lookup tables have a pair of methods: a Ler method returns every column of the
''' rows whose code equals the argument, and a Lista method returns each row's code and name as
''' Código and Nome, sorted by code. CarregaFunc selects employees through optional filters,
''' LerForPro reads ForPro rows by four key columns, and GravaForPro writes a whole DataTable of
''' them in one call. Each method creates its own Geral.AcessoDados, gives it the connection string
''' from Variaveis.mySession, runs one query or batch and drops the reference, so calls share no
''' state and can come in any order.
''' </summary>
Public Class CL_Dados
#Region "CRUD Table"
    ''' <summary>
    ''' Turns a value into text for a quoted SQL literal. Every text value these methods put inside
    ''' quotes passes through here, except NHoras, Custo and the formatted Data in GravaForPro.
    ''' </summary>
    Private Function Sql(valor As Object) As String
        ' Nothing and DBNull both become an empty string, so a missing column value is written as
        ' '' rather than NULL or the word Nothing.
        If valor Is Nothing OrElse IsDBNull(valor) Then Return ""
        ' Doubles each single quote so the value stays inside its literal; for example a'b becomes
        ' a''b, which the server reads back as a'b.
        Return CStr(valor).Replace("'", "''")
    End Function
    ''' <summary>
    ''' Returns every column of the OPERATINGCOMPANIES rows whose Reference equals the code. The
    ''' result has no rows when the code does not exist, and callers must check Rows.Count before
    ''' reading row 0.
    ''' </summary>
    Function LerEntidade(sCodigo As String) As DataTable
        Dim s As String = String.Empty

        s = "SELECT * "
        s += " From OPERATINGCOMPANIES"
        ' The N prefix makes the literal Unicode, so accented codes compare unchanged. The same
        ' pattern is repeated in every Ler method below that matches on Reference or Cod.
        s += " WHERE Reference = N'" + Sql(sCodigo) + "' "
        ' A new data-access object is made per call and the reference is set to Nothing
        ' afterwards. No connection object is kept on the class between methods.
        Dim Conn = New Geral.AcessoDados
        Conn.ConectionString = Variaveis.mySession.ConnectionString
        LerEntidade = Conn.DataTable_Get(s)
        Conn = Nothing
    End Function
    ''' <summary>
    ''' Lists companies as two columns, Código and Nome, ordered by Reference. Every Lista method
    ''' uses these same aliases, so one grid or combo binding can show any of these lists.
    ''' </summary>
    Function ListaEntidades() As DataTable
        Dim s As String = String.Empty

        s = "SELECT Reference AS Código, "
        s += " Name AS Nome "
        s += " FROM OPERATINGCOMPANIES order by Reference "
        Dim Conn = New Geral.AcessoDados
        Conn.ConectionString = Variaveis.mySession.ConnectionString
        ListaEntidades = Conn.DataTable_Get(s)
        Conn = Nothing
    End Function
    ''' <summary>
    ''' Same shape as LerEntidade, reading TRAININGSITUATIONS. Each Ler/Lista pair down to the Nivel
    ''' pair differs only in the table name.
    ''' </summary>
    Function LerSituacao(sCodigo As String) As DataTable
        Dim s As String = String.Empty

        s = "SELECT * "
        s += " From TRAININGSITUATIONS"
        s += " WHERE Reference = N'" + Sql(sCodigo) + "' "
        Dim Conn = New Geral.AcessoDados
        Conn.ConectionString = Variaveis.mySession.ConnectionString
        LerSituacao = Conn.DataTable_Get(s)
        Conn = Nothing
    End Function
    Function ListaSituacoes() As DataTable
        Dim s As String = String.Empty

        s = "SELECT Reference AS Código, "
        s += " Name AS Nome "
        s += " FROM TRAININGSITUATIONS order by Reference "
        Dim Conn = New Geral.AcessoDados
        Conn.ConectionString = Variaveis.mySession.ConnectionString
        ListaSituacoes = Conn.DataTable_Get(s)
        Conn = Nothing
    End Function
    Function LerPeriodo(sCodigo As String) As DataTable
        Dim s As String = String.Empty

        s = "SELECT * "
        s += " From TRAININGPERIODS"
        s += " WHERE Reference = N'" + Sql(sCodigo) + "' "
        Dim Conn = New Geral.AcessoDados
        Conn.ConectionString = Variaveis.mySession.ConnectionString
        LerPeriodo = Conn.DataTable_Get(s)
        Conn = Nothing
    End Function
    Function ListaPeriodos() As DataTable
        Dim s As String = String.Empty

        s = "SELECT Reference AS Código, "
        s += " Name AS Nome "
        s += " FROM TRAININGPERIODS order by Reference "
        Dim Conn = New Geral.AcessoDados
        Conn.ConectionString = Variaveis.mySession.ConnectionString
        ListaPeriodos = Conn.DataTable_Get(s)
        Conn = Nothing
    End Function
    ''' <summary>
    ''' Reads TRAININGACTIONS by Reference, although the method is named for areas.
    ''' </summary>
    Function LerArea(sCodigo As String) As DataTable
        Dim s As String = String.Empty

        s = "SELECT * "
        s += " From TRAININGACTIONS"
        s += " WHERE Reference = N'" + Sql(sCodigo) + "' "
        Dim Conn = New Geral.AcessoDados
        Conn.ConectionString = Variaveis.mySession.ConnectionString
        LerArea = Conn.DataTable_Get(s)
        Conn = Nothing
    End Function
    Function ListaAreas() As DataTable
        Dim s As String = String.Empty

        s = "SELECT Reference AS Código, "
        s += " Name AS Nome "
        s += " FROM TRAININGACTIONS order by Reference "
        Dim Conn = New Geral.AcessoDados
        Conn.ConectionString = Variaveis.mySession.ConnectionString
        ListaAreas = Conn.DataTable_Get(s)
        Conn = Nothing
    End Function
    Function LerModalidade(sCodigo As String) As DataTable
        Dim s As String = String.Empty

        s = "SELECT * "
        s += " From TRAININGTYPES"
        s += " WHERE Reference = N'" + Sql(sCodigo) + "' "
        Dim Conn = New Geral.AcessoDados
        Conn.ConectionString = Variaveis.mySession.ConnectionString
        LerModalidade = Conn.DataTable_Get(s)
        Conn = Nothing
    End Function
    Function ListaModalidades() As DataTable
        Dim s As String = String.Empty

        s = "SELECT Reference AS Código, "
        s += " Name AS Nome "
        s += " FROM TRAININGTYPES order by Reference "
        Dim Conn = New Geral.AcessoDados
        Conn.ConectionString = Variaveis.mySession.ConnectionString
        ListaModalidades = Conn.DataTable_Get(s)
        Conn = Nothing
    End Function
    Function LerIniciativa(sCodigo As String) As DataTable
        Dim s As String = String.Empty

        s = "SELECT * "
        s += " From TRAININGINITIATIVES"
        s += " WHERE Reference = N'" + Sql(sCodigo) + "' "
        Dim Conn = New Geral.AcessoDados
        Conn.ConectionString = Variaveis.mySession.ConnectionString
        LerIniciativa = Conn.DataTable_Get(s)
        Conn = Nothing
    End Function
    Function ListaIniciativas() As DataTable
        Dim s As String = String.Empty

        s = "SELECT Reference AS Código, "
        s += " Name AS Nome "
        s += " FROM TRAININGINITIATIVES order by Reference "
        Dim Conn = New Geral.AcessoDados
        Conn.ConectionString = Variaveis.mySession.ConnectionString
        ListaIniciativas = Conn.DataTable_Get(s)
        Conn = Nothing
    End Function
    Function LerHorario(sCodigo As String) As DataTable
        Dim s As String = String.Empty

        s = "SELECT * "
        s += " From TRAININGTIMETABLES"
        s += " WHERE Reference = N'" + Sql(sCodigo) + "' "
        Dim Conn = New Geral.AcessoDados
        Conn.ConectionString = Variaveis.mySession.ConnectionString
        LerHorario = Conn.DataTable_Get(s)
        Conn = Nothing
    End Function
    Function ListaHorarios() As DataTable
        Dim s As String = String.Empty

        s = "SELECT Reference AS Código, "
        s += " Name AS Nome "
        s += " FROM TRAININGTIMETABLES order by Reference "
        Dim Conn = New Geral.AcessoDados
        Conn.ConectionString = Variaveis.mySession.ConnectionString
        ListaHorarios = Conn.DataTable_Get(s)
        Conn = Nothing
    End Function
    ''' <summary>
    ''' Reads COMPETENCYACHIEVED by Reference.
    ''' </summary>
    Function LerCertificado(sCodigo As String) As DataTable
        Dim s As String = String.Empty

        s = "SELECT * "
        s += " From COMPETENCYACHIEVED"
        s += " WHERE Reference = N'" + Sql(sCodigo) + "' "
        Dim Conn = New Geral.AcessoDados
        Conn.ConectionString = Variaveis.mySession.ConnectionString
        LerCertificado = Conn.DataTable_Get(s)
        Conn = Nothing
    End Function
    Function ListaCertificados() As DataTable
        Dim s As String = String.Empty

        s = "SELECT Reference AS Código, "
        s += " Name AS Nome "
        s += " FROM COMPETENCYACHIEVED order by Reference "
        Dim Conn = New Geral.AcessoDados
        Conn.ConectionString = Variaveis.mySession.ConnectionString
        ListaCertificados = Conn.DataTable_Get(s)
        Conn = Nothing
    End Function
    ''' <summary>
    ''' Reads COMPETENCYLEVELS by Reference.
    ''' </summary>
    Function LerNivel(sCodigo As String) As DataTable
        Dim s As String = String.Empty

        s = "SELECT * "
        s += " From COMPETENCYLEVELS"
        s += " WHERE Reference = N'" + Sql(sCodigo) + "' "
        Dim Conn = New Geral.AcessoDados
        Conn.ConectionString = Variaveis.mySession.ConnectionString
        LerNivel = Conn.DataTable_Get(s)
        Conn = Nothing
    End Function
    Function ListaNiveis() As DataTable
        Dim s As String = String.Empty

        s = "SELECT Reference AS Código, "
        s += " Name AS Nome "
        s += " FROM COMPETENCYLEVELS order by Reference "
        Dim Conn = New Geral.AcessoDados
        Conn.ConectionString = Variaveis.mySession.ConnectionString
        ListaNiveis = Conn.DataTable_Get(s)
        Conn = Nothing
    End Function
    ''' <summary>
    ''' Employees come from Func1, with NFunc as Código and Nome as Nome. There is no matching Ler
    ''' method for a single employee.
    ''' </summary>
    Function ListaFuncionarios() As DataTable
        Dim s As String = String.Empty

        s = "SELECT NFunc AS Código, "
        s += " Nome AS Nome "
        s += " FROM Func1 order by NFunc "
        Dim Conn = New Geral.AcessoDados
        Conn.ConectionString = Variaveis.mySession.ConnectionString
        ListaFuncionarios = Conn.DataTable_Get(s)
        Conn = Nothing
    End Function
    ''' <summary>
    ''' Estab is keyed by Cod, not Reference, so the WHERE here and in LerCategoria and LerContrato
    ''' uses Cod.
    ''' </summary>
    Function LerEstabelecimento(sCodigo As String) As DataTable
        Dim s As String = String.Empty

        s = "SELECT * "
        s += " From Estab"
        s += " WHERE Cod = N'" + Sql(sCodigo) + "' "
        Dim Conn = New Geral.AcessoDados
        Conn.ConectionString = Variaveis.mySession.ConnectionString
        LerEstabelecimento = Conn.DataTable_Get(s)
        Conn = Nothing
    End Function
    Function ListaEstabelecimentos() As DataTable
        Dim s As String = String.Empty

        ' Cod and Descr are aliased to Código and Nome so this list has the same two columns as
        ' the Reference/Name lists.
        s = "SELECT Cod AS Código, "
        s += " Descr AS Nome "
        s += " FROM Estab order by Cod "
        Dim Conn = New Geral.AcessoDados
        Conn.ConectionString = Variaveis.mySession.ConnectionString
        ListaEstabelecimentos = Conn.DataTable_Get(s)
        Conn = Nothing
    End Function
    ''' <summary>
    ''' Departamentos uses Reference like the training tables, unlike Estab, CatPro and Contr.
    ''' </summary>
    Function LerDepartamento(sCodigo As String) As DataTable
        Dim s As String = String.Empty

        s = "SELECT * "
        s += " From Departamentos"
        s += " WHERE Reference = N'" + Sql(sCodigo) + "' "
        Dim Conn = New Geral.AcessoDados
        Conn.ConectionString = Variaveis.mySession.ConnectionString
        LerDepartamento = Conn.DataTable_Get(s)
        Conn = Nothing
    End Function
    Function ListaDepartamentos() As DataTable
        Dim s As String = String.Empty

        s = "SELECT reference AS Código, "
        s += " Name AS Nome "
        s += " FROM Departamentos order by Reference "
        Dim Conn = New Geral.AcessoDados
        Conn.ConectionString = Variaveis.mySession.ConnectionString
        ListaDepartamentos = Conn.DataTable_Get(s)
        Conn = Nothing
    End Function
    ''' <summary>
    ''' CatPro is keyed by Cod, the same column that CarregaFunc joins to f.CdCateg.
    ''' </summary>
    Function LerCategoria(sCodigo As String) As DataTable
        Dim s As String = String.Empty

        s = "SELECT * "
        s += " From CatPro"
        s += " WHERE Cod = N'" + Sql(sCodigo) + "' "
        Dim Conn = New Geral.AcessoDados
        Conn.ConectionString = Variaveis.mySession.ConnectionString
        LerCategoria = Conn.DataTable_Get(s)
        Conn = Nothing
    End Function
    Function ListaCategorias() As DataTable
        Dim s As String = String.Empty

        s = "SELECT Cod AS Código, "
        s += " Descr AS Nome "
        s += " FROM CatPro order by Cod "
        Dim Conn = New Geral.AcessoDados
        Conn.ConectionString = Variaveis.mySession.ConnectionString
        ListaCategorias = Conn.DataTable_Get(s)
        Conn = Nothing
    End Function
    ''' <summary>
    ''' QUALIFICATIONLEVELS is the table that CarregaFunc joins on f.NvQual.
    ''' </summary>
    Function LerQualific(sCodigo As String) As DataTable
        Dim s As String = String.Empty

        s = "SELECT * "
        s += " From QUALIFICATIONLEVELS"
        s += " WHERE Reference = N'" + Sql(sCodigo) + "' "
        Dim Conn = New Geral.AcessoDados
        Conn.ConectionString = Variaveis.mySession.ConnectionString
        LerQualific = Conn.DataTable_Get(s)
        Conn = Nothing
    End Function
    Function ListaQualific() As DataTable
        Dim s As String = String.Empty

        s = "SELECT Reference AS Código, "
        s += " Name AS Nome "
        s += " FROM QUALIFICATIONLEVELS order by Reference "
        Dim Conn = New Geral.AcessoDados
        Conn.ConectionString = Variaveis.mySession.ConnectionString
        ListaQualific = Conn.DataTable_Get(s)
        Conn = Nothing
    End Function
    ''' <summary>
    ''' Contr is keyed by Cod, matched in CarregaFunc against f.TpContr.
    ''' </summary>
    Function LerContrato(sCodigo As String) As DataTable
        Dim s As String = String.Empty

        s = "SELECT * "
        s += " From Contr"
        s += " WHERE Cod = N'" + Sql(sCodigo) + "' "
        Dim Conn = New Geral.AcessoDados
        Conn.ConectionString = Variaveis.mySession.ConnectionString
        LerContrato = Conn.DataTable_Get(s)
        Conn = Nothing
    End Function
    Function ListaContratos() As DataTable
        Dim s As String = String.Empty

        s = "SELECT Cod AS Código, "
        s += " Descr AS Nome "
        s += " FROM Contr order by Cod "
        Dim Conn = New Geral.AcessoDados
        Conn.ConectionString = Variaveis.mySession.ConnectionString
        ListaContratos = Conn.DataTable_Get(s)
        Conn = Nothing
    End Function
    ''' <summary>
    ''' Returns only the sections of one department. Section codes are paired with a department, as
    ''' in CarregaFunc's join on both Reference and Departamento, so the same code can appear under
    ''' several departments.
    ''' </summary>
    Function ListaSeccoes(sDep As String) As DataTable
        Dim s As String = String.Empty

        s = "SELECT Reference AS Código, "
        s += " name AS Nome "
        ' This literal has no N prefix, unlike the Reference comparisons, so the department code
        ' is sent as a non-Unicode literal.
        s += " FROM Seccoes where Departamento='" & Sql(sDep) & "' order by Reference "
        Dim Conn = New Geral.AcessoDados
        Conn.ConectionString = Variaveis.mySession.ConnectionString
        ListaSeccoes = Conn.DataTable_Get(s)
        Conn = Nothing

    End Function
    ''' <summary>
    ''' Needs both the section code and its department to find one section. With only the code, rows
    ''' from other departments sharing that code could also be returned.
    ''' </summary>
    Function LerSeccao(sCodigo As String, sDep As String) As DataTable
        Dim s As String = String.Empty

        s = "SELECT * "
        s += " From Seccoes"
        s += " WHERE Reference = N'" + Sql(sCodigo) + "' and Departamento='" & Sql(sDep) & "' "
        Dim Conn = New Geral.AcessoDados
        Conn.ConectionString = Variaveis.mySession.ConnectionString
        LerSeccao = Conn.DataTable_Get(s)
        Conn = Nothing
    End Function
    ''' <summary>
    ''' Returns NFunc and Nome of employees whose number lies between sFunc1 and sFunc2 inclusive
    ''' and who were admitted on or before sDataAdm. Each further argument adds one equality filter
    ''' only when it is non-empty. bForm further limits the result to employees without any ForPro
    ''' row.
    ''' </summary>
    Function CarregaFunc(sFunc1 As String, sFunc2 As String, sEstab As String, sDep As String, sSecc As String, sCat As String, sQual As String, sCont As String, sDataAdm As String, bForm As Boolean) As DataTable
        Dim s As String = String.Empty
        s = "Select  f.NFunc,f.Nome "
        s = s + " From Func1 As f"
        ' The outer joins only add columns from the lookup tables. Every WHERE condition below
        ' tests columns of f, so the joins themselves do not drop any employee.
        s = s + " Left outer join Estab as e On e.Cod=f.Estabel"
        s = s + " Left outer join Departamentos as d On d.Reference=f.Departamento"
        s = s + " Left outer Join Seccoes as s ON s.Reference=f.seccao and s.Departamento=f.Departamento"
        s = s + " Left outer Join Catpro as c ON c.Cod=f.CdCateg"
        s = s + " Left outer Join QualificationLevels as q ON q.Reference=f.NvQual"
        s = s + " Left outer Join Contr as cc ON cc.Cod=f.TpContr"
        ' The number bounds are compared as quoted literals, and both ends are included. Passing
        ' the same value twice selects a single employee.
        s = s + " where f.NFunc>='" + Sql(sFunc1) + "' and f.NFunc<='" + Sql(sFunc2) + "' "
        ' sDataAdm must be text that SQL Server can read with CONVERT style 102, the yyyy.mm.dd
        ' form. The filter keeps admission dates up to and including that day.
        s = s + " And f.DtAdmi<=Convert(DateTime, '" + Sql(sDataAdm) + "', 102)"
        ' In VB a Nothing string compares equal to "", so both Nothing and "" skip this filter.
        ' Each of the six optional filters follows the same rule, and they combine with And.
        If sEstab > "" Then s = s + " and f.Estabel ='" + Sql(sEstab) + "' "
        If sDep > "" Then s = s + " and f.Departamento ='" + Sql(sDep) + "' "
        If sSecc > "" Then s = s + " and f.Seccao ='" + Sql(sSecc) + "' "
        If sCat > "" Then s = s + " and f.CdCateg ='" + Sql(sCat) + "' "
        If sQual > "" Then s = s + " and f.NvQual ='" + Sql(sQual) + "' "
        If sCont > "" Then s = s + " and f.TpContr ='" + Sql(sCont) + "' "
        ' Keeps only employees who have no ForPro row. The clause starts with
        ' And because the earlier fragments always leave a WHERE in place.
        If bForm Then s += "And not exists (Select  NFunc from ForPro as fp where fp.NFunc=f.NFunc) "

        ' The whole statement, with all chosen filters, runs once, and its rows are returned as
        ' they come from DataTable_Get.
        Dim Conn = New Geral.AcessoDados
        Conn.ConectionString = Variaveis.mySession.ConnectionString
        CarregaFunc = Conn.DataTable_Get(s)
        Conn = Nothing

    End Function
    ''' <summary>
    ''' Reads every row and column of Empresa, with no filter.
    ''' </summary>
    Function LerEmpresa() As DataTable
        Dim s As String = String.Empty

        s = "SELECT * From Empresa "
        Dim Conn = New Geral.AcessoDados
        Conn.ConectionString = Variaveis.mySession.ConnectionString
        LerEmpresa = Conn.DataTable_Get(s)
        Conn = Nothing
    End Function
    ''' <summary>
    ''' Finds ForPro rows by employee, day, Tipo and Hora. These are the same four columns the
    ''' UPDATE in GravaForPro matches on, so a row found here is the one an update would change.
    ''' </summary>
    Function LerForPro(sFunc As String, sData As String, sTipo As String, sHora As String) As DataTable
        Dim s As String = String.Empty

        s = "select * from forPro "
        ' sData is converted with style 102 like sDataAdm above. GravaForPro formats its dates as
        ' yyyy-MM-dd before sending them.
        s = s + " where  NFunc='" & Sql(sFunc) & "' and Data=Convert(DateTime, '" & Sql(sData) & "',102) and  Tipo='" & Sql(sTipo) & "' and Hora='" & Sql(sHora) & "' "
        Dim Conn = New Geral.AcessoDados
        Conn.ConectionString = Variaveis.mySession.ConnectionString
        LerForPro = Conn.DataTable_Get(s)
        Conn = Nothing
    End Function
    ''' <summary>
    ''' Writes every row of dtIn to ForPro. bExisteReg applies to the whole table: when True each
    ''' row becomes an UPDATE, when False each becomes an INSERT, so a mix of new and existing rows
    ''' needs separate calls. Returns what ExecutaSqlEmTransacao returns.
    ''' </summary>
    Function GravaForPro(dtIn As DataTable, bExisteReg As Boolean) As Boolean
        Dim s As String = String.Empty
        ' Stays False only if the method ends before the batch runs. Otherwise it takes the value
        ' returned by ExecutaSqlEmTransacao.
        Dim ret As Boolean = False
        Dim sListSql As New List(Of String)
        ' One statement is built per row, in the table's row order. An empty table yields an empty
        ' list, which is still passed on.
        For Each dr As DataRow In dtIn.Rows
            If bExisteReg Then
                s = " UPDATE ForPro "
                ' NHoras and Custo skip Sql: the comma becomes a dot and then quotes are doubled,
                ' so 2,5 is written as '2.5'. Because Sql's Nothing/DBNull check is not applied
                ' here, these two columns must hold values.
                s += " Set NHoras = '" & Replace(dr("NHoras"), ",", ".").Replace("'", "''") & "'  ,"
                s += " Custo = '" & Replace(dr("Custo"), ",", ".").Replace("'", "''") & "' ,"
                s += " Obs = '" & Sql(dr("Obs")) & "' ,"
                s += " SitFReq = '" & Sql(dr("SitFReq")) & "' ,"
                s += " Periodo = '" & Sql(dr("Periodo")) & "' ,"
                s += " AreaEduc = '" & Sql(dr("AreaEduc")) & "' ,"
                s += " Modalidade = '" & Sql(dr("Modalidade")) & "' ,"
                s += " Iniciativa = '" & Sql(dr("Iniciativa")) & "' ,"
                s += " Horario = '" & Sql(dr("Horario")) & "' ,"
                s += " CertDip = '" & Sql(dr("CertDip")) & "' ,"
                s += " NivQual = '" & Sql(dr("NivQual")) & "' "
                ' The row is found by the same four columns it holds. Those key columns are not in
                ' the SET list, so an update never changes which row it points to.
                s += " WHERE NFunc = '" & Sql(dr("NFunc")) & "' and Data = Convert(DateTime, '" & Format(dr("Data"), "yyyy-MM-dd") & "',102) and Tipo = '" & Sql(dr("Tipo")) & "' and Hora = '" & Sql(dr("Hora")) & "' "

            Else

                ' The column list and the VALUES below must stay in the same order; Hora is last
                ' in both.
                s = " INSERT INTO ForPro "
                s += " (NFunc ,Data,Tipo,NHoras,Custo,Obs,SitFReq,Periodo,AreaEduc,Modalidade,Iniciativa,Horario,CertDip,NivQual,Hora)"
                s += " VALUES "
                s += "("
                s += "'" & Sql(dr("NFunc")) & "' ,"
                ' Here the date goes in as a plain yyyy-MM-dd literal, while the UPDATE wraps the
                ' same text in Convert style 102.
                s += " '" & Format(dr("Data"), "yyyy-MM-dd") & "' ,"

                s += " '" & Sql(dr("Tipo")) & "' ,"
                ' The same comma-to-dot step as in the UPDATE, so a value read back from a grid as
                ' 1,5 is stored as 1.5.
                s += " '" & Replace(dr("NHoras"), ",", ".").Replace("'", "''") & "'  ,"
                s += " '" & Replace(dr("Custo"), ",", ".").Replace("'", "''") & "' ,"
                s += " '" & Sql(dr("Obs")) & "' ,"
                s += " '" & Sql(dr("SitFReq")) & "' ,"
                s += " '" & Sql(dr("Periodo")) & "' ,"
                s += " '" & Sql(dr("AreaEduc")) & "' ,"
                s += " '" & Sql(dr("Modalidade")) & "' ,"
                s += " '" & Sql(dr("Iniciativa")) & "' ,"
                s += " '" & Sql(dr("Horario")) & "' ,"
                s += " '" & Sql(dr("CertDip")) & "' ,"
                s += " '" & Sql(dr("NivQual")) & "' ,"
                s += " '" & Sql(dr("Hora")) & "' "
                s += " )"
            End If
            ' Statements are only collected here; nothing reaches the database until the whole
            ' list is built.
            sListSql.Add(s)
        Next

        Dim Conn = New Geral.AcessoDados
        Conn.ConectionString = Variaveis.mySession.ConnectionString
        ' The full list of statements goes to the data layer in a single ExecutaSqlEmTransacao
        ' call, and its Boolean result is returned to the caller unchanged.
        ret = Conn.ExecutaSqlEmTransacao(sListSql)
        Conn = Nothing
        Return ret
    End Function

#End Region

End Class
