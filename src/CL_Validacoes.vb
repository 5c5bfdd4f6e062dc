''' <summary>
''' Each function looks up one code and returns a list. When a row is found it is {"1",
''' description}; when none is found it is only {"0"}. Callers must check item 0 before reading item
''' 1, which is absent in the not-found case.
''' </summary>
Public Class CL_Validacoes
    Public Function Entidades(sCodigo As String) As List(Of String)
        Dim dtDados As DataTable
        Dim ValReturn As New List(Of String)
        Dim CL_Dados As New CL_Dados()
        ' Unlike cl_Listas there is no Try here, so exceptions from the data layer reach the
        ' caller instead of becoming "0".
        dtDados = CL_Dados.LerEntidade(sCodigo)
        ' Only the first row is read. If the lookup returns several rows for one code, the rest
        ' are ignored.
        If dtDados.Rows.Count > 0 Then
            ' The description is an Object added to a List(Of String) through an implicit VB
            ' conversion. A DBNull in that column cannot be converted to String and throws.
            ValReturn.Add("1")
            'Caso encontre registo o primeiro da lista é um
            'assume-se que encontrou o registo e envia o valor dos dados a preencher
            ValReturn.Add(dtDados.Rows(0)("Name"))
        Else
            'Caso não encontre registo assume-se que é referência nova 
            'e envia zero para controlar a validação no programa chamador
            ValReturn.Add("0")
        End If

        CL_Dados = Nothing
        Return ValReturn
    End Function
    ''' <summary>
    ''' Same result shape as Entidades, using LerSituacao and column "Name".
    ''' </summary>
    Public Function Situacoes(sCodigo As String) As List(Of String)
        Dim dtDados As DataTable
        Dim ValReturn As New List(Of String)
        Dim CL_Dados As New CL_Dados()
        dtDados = CL_Dados.LerSituacao(sCodigo)
        If dtDados.Rows.Count > 0 Then
            ValReturn.Add("1")
            'Caso encontre registo o primeiro da lista é um
            'assume-se que encontrou o registo e envia o valor dos dados a preencher
            ValReturn.Add(dtDados.Rows(0)("Name"))
        Else
            'Caso não encontre registo assume-se que é referência nova 
            'e envia zero para controlar a validação no programa chamador
            ValReturn.Add("0")
        End If

        CL_Dados = Nothing
        Return ValReturn
    End Function
    ''' <summary>
    ''' Same result shape as Entidades, using LerPeriodo and column "Name".
    ''' </summary>
    Public Function Periodos(sCodigo As String) As List(Of String)
        Dim dtDados As DataTable
        Dim ValReturn As New List(Of String)
        Dim CL_Dados As New CL_Dados()
        dtDados = CL_Dados.LerPeriodo(sCodigo)
        If dtDados.Rows.Count > 0 Then
            ValReturn.Add("1")
            'Caso encontre registo o primeiro da lista é um
            'assume-se que encontrou o registo e envia o valor dos dados a preencher
            ValReturn.Add(dtDados.Rows(0)("Name"))
        Else
            'Caso não encontre registo assume-se que é referência nova 
            'e envia zero para controlar a validação no programa chamador
            ValReturn.Add("0")
        End If

        CL_Dados = Nothing
        Return ValReturn
    End Function
    ''' <summary>
    ''' Same result shape as Entidades, using LerArea and column "Name".
    ''' </summary>
    Public Function Areas(sCodigo As String) As List(Of String)
        Dim dtDados As DataTable
        Dim ValReturn As New List(Of String)
        Dim CL_Dados As New CL_Dados()
        dtDados = CL_Dados.LerArea(sCodigo)
        If dtDados.Rows.Count > 0 Then
            ValReturn.Add("1")
            'Caso encontre registo o primeiro da lista é um
            'assume-se que encontrou o registo e envia o valor dos dados a preencher
            ValReturn.Add(dtDados.Rows(0)("Name"))
        Else
            'Caso não encontre registo assume-se que é referência nova 
            'e envia zero para controlar a validação no programa chamador
            ValReturn.Add("0")
        End If

        CL_Dados = Nothing
        Return ValReturn
    End Function
    ''' <summary>
    ''' Same result shape as Entidades, using LerModalidade and column "Name".
    ''' </summary>
    Public Function Modalidades(sCodigo As String) As List(Of String)
        Dim dtDados As DataTable
        Dim ValReturn As New List(Of String)
        Dim CL_Dados As New CL_Dados()
        dtDados = CL_Dados.LerModalidade(sCodigo)
        If dtDados.Rows.Count > 0 Then
            ValReturn.Add("1")
            'Caso encontre registo o primeiro da lista é um
            'assume-se que encontrou o registo e envia o valor dos dados a preencher
            ValReturn.Add(dtDados.Rows(0)("Name"))
        Else
            'Caso não encontre registo assume-se que é referência nova 
            'e envia zero para controlar a validação no programa chamador
            ValReturn.Add("0")
        End If

        CL_Dados = Nothing
        Return ValReturn
    End Function
    ''' <summary>
    ''' Same result shape as Entidades, using LerIniciativa and column "Name".
    ''' </summary>
    Public Function Iniciativas(sCodigo As String) As List(Of String)
        Dim dtDados As DataTable
        Dim ValReturn As New List(Of String)
        Dim CL_Dados As New CL_Dados()
        dtDados = CL_Dados.LerIniciativa(sCodigo)
        If dtDados.Rows.Count > 0 Then
            ValReturn.Add("1")
            'Caso encontre registo o primeiro da lista é um
            'assume-se que encontrou o registo e envia o valor dos dados a preencher
            ValReturn.Add(dtDados.Rows(0)("Name"))
        Else
            'Caso não encontre registo assume-se que é referência nova 
            'e envia zero para controlar a validação no programa chamador
            ValReturn.Add("0")
        End If

        CL_Dados = Nothing
        Return ValReturn
    End Function
    Public Function Horarios(sCodigo As String) As List(Of String)
        Dim dtDados As DataTable
        Dim ValReturn As New List(Of String)
        Dim CL_Dados As New CL_Dados()
        dtDados = CL_Dados.LerHorario(sCodigo)
        If dtDados.Rows.Count > 0 Then
            ValReturn.Add("1")
            'Caso encontre registo o primeiro da lista é um
            'assume-se que encontrou o registo e envia o valor dos dados a preencher
            ValReturn.Add(dtDados.Rows(0)("Name"))
        Else
            'Caso não encontre registo assume-se que é referência nova 
            'e envia zero para controlar a validação no programa chamador
            ValReturn.Add("0")
        End If

        CL_Dados = Nothing
        Return ValReturn
    End Function
    ''' <summary>
    ''' Same result shape as Entidades, using LerCertificado and column "Name".
    ''' </summary>
    Public Function Certificados(sCodigo As String) As List(Of String)
        Dim dtDados As DataTable
        Dim ValReturn As New List(Of String)
        Dim CL_Dados As New CL_Dados()
        dtDados = CL_Dados.LerCertificado(sCodigo)
        If dtDados.Rows.Count > 0 Then
            ValReturn.Add("1")
            'Caso encontre registo o primeiro da lista é um
            'assume-se que encontrou o registo e envia o valor dos dados a preencher
            ValReturn.Add(dtDados.Rows(0)("Name"))
        Else
            'Caso não encontre registo assume-se que é referência nova 
            'e envia zero para controlar a validação no programa chamador
            ValReturn.Add("0")
        End If

        CL_Dados = Nothing
        Return ValReturn
    End Function
    ''' <summary>
    ''' Same result shape as Entidades, using LerNivel and column "Name".
    ''' </summary>
    Public Function Niveis(sCodigo As String) As List(Of String)
        Dim dtDados As DataTable
        Dim ValReturn As New List(Of String)
        Dim CL_Dados As New CL_Dados()
        dtDados = CL_Dados.LerNivel(sCodigo)
        If dtDados.Rows.Count > 0 Then
            ValReturn.Add("1")
            'Caso encontre registo o primeiro da lista é um
            'assume-se que encontrou o registo e envia o valor dos dados a preencher
            ValReturn.Add(dtDados.Rows(0)("Name"))
        Else
            'Caso não encontre registo assume-se que é referência nova 
            'e envia zero para controlar a validação no programa chamador
            ValReturn.Add("0")
        End If

        CL_Dados = Nothing
        Return ValReturn
    End Function
    Public Function Estabelecimentos(sCodigo As String) As List(Of String)
        Dim dtDados As DataTable
        Dim ValReturn As New List(Of String)
        Dim CL_Dados As New CL_Dados()
        ' The description here comes from column "Descr", not "Name". Renaming either column in
        ' the query breaks this line at run time.
        dtDados = CL_Dados.LerEstabelecimento(sCodigo)
        If dtDados.Rows.Count > 0 Then
            ValReturn.Add("1")
            'Caso encontre registo o primeiro da lista é um
            'assume-se que encontrou o registo e envia o valor dos dados a preencher
            ValReturn.Add(dtDados.Rows(0)("Descr"))
        Else
            'Caso não encontre registo assume-se que é referência nova 
            'e envia zero para controlar a validação no programa chamador
            ValReturn.Add("0")
        End If

        CL_Dados = Nothing
        Return ValReturn
    End Function
    ''' <summary>
    ''' Same result shape as Entidades, using LerDepartamento and column "Name".
    ''' </summary>
    Public Function Departamentos(sCodigo As String) As List(Of String)
        Dim dtDados As DataTable
        Dim ValReturn As New List(Of String)
        Dim CL_Dados As New CL_Dados()
        dtDados = CL_Dados.LerDepartamento(sCodigo)
        If dtDados.Rows.Count > 0 Then
            ValReturn.Add("1")
            'Caso encontre registo o primeiro da lista é um
            'assume-se que encontrou o registo e envia o valor dos dados a preencher
            ValReturn.Add(dtDados.Rows(0)("Name"))
        Else
            'Caso não encontre registo assume-se que é referência nova 
            'e envia zero para controlar a validação no programa chamador
            ValReturn.Add("0")
        End If

        CL_Dados = Nothing
        Return ValReturn
    End Function
    Public Function Categorias(sCodigo As String) As List(Of String)
        Dim dtDados As DataTable
        Dim ValReturn As New List(Of String)
        Dim CL_Dados As New CL_Dados()
        ' The description here comes from column "Descr", not "Name", as with Estabelecimentos and
        ' Contratos.
        dtDados = CL_Dados.LerCategoria(sCodigo)
        If dtDados.Rows.Count > 0 Then
            ValReturn.Add("1")
            'Caso encontre registo o primeiro da lista é um
            'assume-se que encontrou o registo e envia o valor dos dados a preencher
            ValReturn.Add(dtDados.Rows(0)("Descr"))
        Else
            'Caso não encontre registo assume-se que é referência nova 
            'e envia zero para controlar a validação no programa chamador
            ValReturn.Add("0")
        End If

        CL_Dados = Nothing
        Return ValReturn
    End Function
    ''' <summary>
    ''' Same result shape as Entidades, using LerQualific and column "Name".
    ''' </summary>
    Public Function Qualific(sCodigo As String) As List(Of String)
        Dim dtDados As DataTable
        Dim ValReturn As New List(Of String)
        Dim CL_Dados As New CL_Dados()
        dtDados = CL_Dados.LerQualific(sCodigo)
        If dtDados.Rows.Count > 0 Then
            ValReturn.Add("1")
            'Caso encontre registo o primeiro da lista é um
            'assume-se que encontrou o registo e envia o valor dos dados a preencher
            ValReturn.Add(dtDados.Rows(0)("Name"))
        Else
            'Caso não encontre registo assume-se que é referência nova 
            'e envia zero para controlar a validação no programa chamador
            ValReturn.Add("0")
        End If

        CL_Dados = Nothing
        Return ValReturn
    End Function
    Public Function Contratos(sCodigo As String) As List(Of String)
        Dim dtDados As DataTable
        Dim ValReturn As New List(Of String)
        Dim CL_Dados As New CL_Dados()
        ' The description here comes from column "Descr", not "Name", as with Estabelecimentos and
        ' Categorias.
        dtDados = CL_Dados.LerContrato(sCodigo)
        If dtDados.Rows.Count > 0 Then
            ValReturn.Add("1")
            'Caso encontre registo o primeiro da lista é um
            'assume-se que encontrou o registo e envia o valor dos dados a preencher
            ValReturn.Add(dtDados.Rows(0)("Descr"))
        Else
            'Caso não encontre registo assume-se que é referência nova 
            'e envia zero para controlar a validação no programa chamador
            ValReturn.Add("0")
        End If

        CL_Dados = Nothing
        Return ValReturn
    End Function
    ''' <summary>
    ''' The lookup takes the department as well as the code, so the result depends on both. For
    ''' example, the same sCodigo can return "1" for one sDep and "0" for another.
    ''' </summary>
    Public Function Seccoes(sCodigo As String, sDep As String) As List(Of String)
        Dim dtDados As DataTable
        Dim ValReturn As New List(Of String)
        Dim CL_Dados As New CL_Dados()
        dtDados = CL_Dados.LerSeccao(sCodigo, sDep)
        If dtDados.Rows.Count > 0 Then
            ValReturn.Add("1")
            'Caso encontre registo o primeiro da lista é um
            'assume-se que encontrou o registo e envia o valor dos dados a preencher
            ValReturn.Add(dtDados.Rows(0)("Name"))
        Else
            'Caso não encontre registo assume-se que é referência nova 
            'e envia zero para controlar a validação no programa chamador
            ValReturn.Add("0")
        End If

        CL_Dados = Nothing
        Return ValReturn
    End Function

End Class
