' Helpers for the tests: the test database, and a message loop that runs a form step by step.
Imports System.Runtime.CompilerServices
Imports MySqlConnector

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module Apoio
    Public Const Ligacao As String = "Server=localhost;Database=formacao_testes;User ID=formacao;Password=formacao"
    Private ReadOnly Tabelas As String() = {"OPERATINGCOMPANIES", "TRAININGSITUATIONS", "TRAININGPERIODS", "TRAININGACTIONS",
        "TRAININGTYPES", "TRAININGINITIATIVES", "TRAININGTIMETABLES", "COMPETENCYACHIEVED", "COMPETENCYLEVELS",
        "QUALIFICATIONLEVELS", "Departamentos", "Seccoes", "Estab", "CatPro", "Contr", "Func1", "Empresa", "ForPro"}
    Private ReadOnly Cenario As String = Environment.GetEnvironmentVariable("FORMACAO_CENARIO")
    ''' <summary>Message boxes closed by Corre since it started.</summary>
    Public Mensagens As Integer

    ''' <summary>
    ''' Under a test runner Command() gives the runner's arguments, so FrmFormar would find no
    ''' connection file. NoPrograma therefore starts this assembly again, as the program is started,
    ''' with the connection file on its command line; Main then runs the same test there.
    ''' </summary>
    Function Main() As Integer
        Try
            GetType(FormTests).GetMethod(Cenario).Invoke(New FormTests, Nothing)
            Return 0
        Catch ex As Exception
            Console.Error.WriteLine(ex)
            Return 1
        End Try
    End Function

    ''' <summary>
    ''' Runs the steps on a FrmFormar started from a connection file in a new folder: one that points
    ''' at the test database, or none when bLigacao is False.
    ''' </summary>
    Sub NoPrograma(passos As Func(Of FrmFormar, Action()), Optional bLigacao As Boolean = True, <CallerMemberName> Optional nome As String = "")
        If Cenario IsNot Nothing Then
            Dim f As New FrmFormar
            Corre(f, passos(f))
            Return
        End If
        Dim pasta = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(pasta)
        If bLigacao Then File.WriteAllLines(Path.Combine(pasta, "isiFormacao.isi"), {"Servidor=localhost", "BaseDados=formacao_testes", "Utilizador=formacao", "Password=formacao"})
        Dim psi As New ProcessStartInfo("mono", """" & New Uri(GetType(Apoio).Assembly.CodeBase).LocalPath & """ " & pasta & "\\isiFormacao.isi") With {.UseShellExecute = False, .RedirectStandardError = True}
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        psi.EnvironmentVariables("FORMACAO_CENARIO") = nome
        Using p = Process.Start(psi)
            Dim erro = p.StandardError.ReadToEndAsync()
            If Not p.WaitForExit(120000) Then p.Kill()
            p.WaitForExit()
            Assert.True(p.ExitCode = 0, erro.Result)
        End Using
    End Sub

    ''' <summary>Empties the test database, points the session at it, and adds Empresa and three employees.</summary>
    Sub Prepara()
        mySession = New cl_sessao With {.ConnectionString = Ligacao}
        For Each t In Tabelas
            Executa("DELETE FROM " & t)
        Next
        Insere("Empresa", "Empresa de Testes")
        Insere("Func1", "1", "Ana Silva", "E1", "D1", "S1", "C1", "Q", "T1", #2020-01-10#)
        Insere("Func1", "2", "Bruno Costa", "E1", "D2", "S1", "C1", "Q", "T1", #2021-06-01#)
        Insere("Func1", "3", "Carla Dias", "E2", "D1", "S2", "C2", "Q", "T2", #2023-03-15#)
    End Sub

    ''' <summary>Adds one row to the table, its values given in the table's column order.</summary>
    Sub Insere(tabela As String, ParamArray valores() As Object)
        Executa("INSERT INTO " & tabela & " VALUES (" & String.Join(",", valores.Select(Function(v, i) "@p" & i)) & ")", valores)
    End Sub

    Sub Executa(sql As String, ParamArray valores() As Object)
        Using cn As New MySqlConnection(Ligacao), cmd As New MySqlCommand(sql, cn)
            For i = 0 To valores.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, valores(i))
            Next
            cn.Open()
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>Runs the action once, a moment later, inside whatever message loop then runs (a dialog's).</summary>
    Sub Depois(acao As Action)
        Dim t As New Timer With {.Interval = 500}
        AddHandler t.Tick, Sub()
                               t.Dispose()
                               acao()
                           End Sub
        t.Start()
    End Sub

    ''' <summary>Types on the keyboard, as a person would: xdotool's key or type with its arguments.</summary>
    Sub Teclas(ParamArray args() As String)
        Using p = Process.Start(New ProcessStartInfo("xdotool", String.Join(" ", args)) With {.UseShellExecute = False})
            p.WaitForExit()
        End Using
    End Sub

    Function Consulta(sql As String) As DataTable
        Dim dt As New DataTable
        Using da As New MySqlDataAdapter(sql, Ligacao)
            da.Fill(dt)
        End Using
        Return dt
    End Function

    ''' <summary>
    ''' Shows the form and runs each step on its message loop, a timer tick apart, then closes it.
    ''' Message boxes are closed as they come and counted in Mensagens. A failed step is raised here.
    ''' </summary>
    Sub Corre(f As Form, passos As Action())
        Dim erro As Exception = Nothing, i = 0
        Mensagens = 0
        Dim vigia As New Timer With {.Interval = 100}
        AddHandler vigia.Tick, Sub()
                                   Dim ativa = Form.ActiveForm
                                   If ativa IsNot Nothing AndAlso ativa.GetType().Name = "MessageBoxForm" Then Mensagens += 1 : ativa.Close()
                               End Sub
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               t.Stop()
                               Try
                                   If i = passos.Length Then f.Close() : Return
                                   passos(i)()
                                   i += 1
                               Catch ex As Exception
                                   erro = New Exception("passo " & i + 1, ex)
                                   i = passos.Length
                               End Try
                               t.Start()
                           End Sub
        vigia.Start()
        t.Start()
        Application.Run(f)
        vigia.Dispose()
        t.Dispose()
        If erro IsNot Nothing Then Throw erro
        Assert.True(i = passos.Length, "a janela fechou-se antes do passo " & i + 1)
    End Sub
End Module
