' Offers one picker per lookup table. Each public function gets a DataTable from a new CL_Dados
' and hands it to a new Geral.Lista with a title and a window width of 600. It then sets the first
' two grid columns to 150 and 400 and reads the "Código" field of the Record returned by
' Lista_Mostra. The chosen code comes back as a string. Any exception anywhere in that sequence is
' caught and turned into an empty string, so callers cannot tell a failure from no choice. Nothing
' is kept between calls, because every call builds its own data object and form.
Imports Syncfusion.Windows.Forms.Grid.Grouping
Imports Syncfusion.Grouping

''' <summary>
''' The class has no fields, so its functions can be called in any order and from a fresh instance
''' each time.
''' </summary>
Public Class cl_Listas

    ''' <summary>
    ''' Returns the Código of the entity picked in the list, or an empty string. The result depends
    ''' on the rows from ListaEntidades carrying a field named exactly "Código".
    ''' </summary>
    Public Function Entidades() As String
        Dim CL_Dados As New CL_Dados
        ' This new table is replaced by the result of ListaEntidades before it is ever used.
        Dim dtDados As New DataTable
        Dim sLin As String = String.Empty
        ' Stays Nothing until Lista_Mostra returns. If that call yields Nothing, the GetValue call
        ' below throws NullReferenceException and the Catch returns "".
        Dim oRec As Record
        Dim sFrm As Geral.Lista = New Geral.Lista
        Try
            dtDados = CL_Dados.ListaEntidades()
            sFrm.Titulo = "Lista de Entidades"
            ' A width of 600 leaves room for the 150 + 400 = 550 given to the two columns below.
            sFrm.LarguraDaJanela = 600
            sFrm.Lista_Prepara(dtDados)
            'Atribui a largura das colunas
            sFrm.Grelha.TableDescriptor.Columns(0).Width = 150
            ' Indexes 0 and 1 assume the prepared grid has at least two columns. With fewer, the
            ' indexing throws and the function returns "".
            sFrm.Grelha.TableDescriptor.Columns(1).Width = 400
            ' The widths are applied before Lista_Mostra runs, and the code is read only from the
            ' Record it returns.
            oRec = sFrm.Lista_Mostra
            sLin = oRec.GetValue("Código").ToString
        Catch ex As Exception
            ' Catches every exception, including failures in the data layer, so no error ever
            ' reaches the caller of this function.
            sLin = ""
        End Try
        sFrm = Nothing
        CL_Dados = Nothing
        Return sLin
    End Function
    ''' <summary>
    ''' Follows the same steps as Entidades, using the rows from ListaSituacoes.
    ''' </summary>
    Public Function Situacoes() As String
        Dim CL_Dados As New CL_Dados
        Dim dtDados As New DataTable
        Dim sLin As String = String.Empty
        Dim oRec As Record
        Dim sFrm As Geral.Lista = New Geral.Lista
        Try
            ' The data call sits inside the Try, so a failing query also ends as an empty string
            ' rather than an exception.
            dtDados = CL_Dados.ListaSituacoes()
            sFrm.Titulo = "Lista de Situações"
            sFrm.LarguraDaJanela = 600
            sFrm.Lista_Prepara(dtDados)
            'Atribui a largura das colunas
            sFrm.Grelha.TableDescriptor.Columns(0).Width = 150
            sFrm.Grelha.TableDescriptor.Columns(1).Width = 400
            oRec = sFrm.Lista_Mostra
            sLin = oRec.GetValue("Código").ToString
        Catch ex As Exception
            sLin = ""
        End Try
        sFrm = Nothing
        CL_Dados = Nothing
        Return sLin
    End Function
    ''' <summary>
    ''' Follows the same steps as Entidades, using the rows from ListaPeriodos.
    ''' </summary>
    Public Function Periodos() As String
        Dim CL_Dados As New CL_Dados
        Dim dtDados As New DataTable
        Dim sLin As String = String.Empty
        Dim oRec As Record
        Dim sFrm As Geral.Lista = New Geral.Lista
        Try
            dtDados = CL_Dados.ListaPeriodos()
            sFrm.Titulo = "Lista de Períodos"
            sFrm.LarguraDaJanela = 600
            sFrm.Lista_Prepara(dtDados)
            'Atribui a largura das colunas
            sFrm.Grelha.TableDescriptor.Columns(0).Width = 150
            sFrm.Grelha.TableDescriptor.Columns(1).Width = 400
            oRec = sFrm.Lista_Mostra
            ' ToString is applied to whatever GetValue returns, so a Nothing value throws and ends
            ' in the Catch.
            sLin = oRec.GetValue("Código").ToString
        Catch ex As Exception
            sLin = ""
        End Try
        sFrm = Nothing
        CL_Dados = Nothing
        Return sLin
    End Function
    ''' <summary>
    ''' Follows the same steps as Entidades, using the rows from ListaAreas.
    ''' </summary>
    Public Function Areas() As String
        Dim CL_Dados As New CL_Dados
        Dim dtDados As New DataTable
        Dim sLin As String = String.Empty
        Dim oRec As Record
        Dim sFrm As Geral.Lista = New Geral.Lista
        Try
            dtDados = CL_Dados.ListaAreas()
            sFrm.Titulo = "Lista de Áreas"
            sFrm.LarguraDaJanela = 600
            sFrm.Lista_Prepara(dtDados)
            'Atribui a largura das colunas
            sFrm.Grelha.TableDescriptor.Columns(0).Width = 150
            sFrm.Grelha.TableDescriptor.Columns(1).Width = 400
            oRec = sFrm.Lista_Mostra
            ' The field name is a literal with an accented character, so it must match the column
            ' header in the data exactly.
            sLin = oRec.GetValue("Código").ToString
        Catch ex As Exception
            sLin = ""
        End Try
        sFrm = Nothing
        CL_Dados = Nothing
        Return sLin
    End Function
    ''' <summary>
    ''' Follows the same steps as Entidades, using the rows from ListaModalidades.
    ''' </summary>
    Public Function Modalidades() As String
        Dim CL_Dados As New CL_Dados
        Dim dtDados As New DataTable
        Dim sLin As String = String.Empty
        Dim oRec As Record
        Dim sFrm As Geral.Lista = New Geral.Lista
        Try
            dtDados = CL_Dados.ListaModalidades()
            sFrm.Titulo = "Lista de Modalidades"
            sFrm.LarguraDaJanela = 600
            sFrm.Lista_Prepara(dtDados)
            'Atribui a largura das colunas
            sFrm.Grelha.TableDescriptor.Columns(0).Width = 150
            sFrm.Grelha.TableDescriptor.Columns(1).Width = 400
            oRec = sFrm.Lista_Mostra
            sLin = oRec.GetValue("Código").ToString
        Catch ex As Exception
            sLin = ""
        End Try
        sFrm = Nothing
        CL_Dados = Nothing
        Return sLin
    End Function
    ''' <summary>
    ''' Follows the same steps as Entidades, using the rows from ListaIniciativas.
    ''' </summary>
    Public Function Iniciativas() As String
        Dim CL_Dados As New CL_Dados
        Dim dtDados As New DataTable
        Dim sLin As String = String.Empty
        Dim oRec As Record
        Dim sFrm As Geral.Lista = New Geral.Lista
        Try
            dtDados = CL_Dados.ListaIniciativas()
            sFrm.Titulo = "Lista de Iniciativas"
            sFrm.LarguraDaJanela = 600
            sFrm.Lista_Prepara(dtDados)
            'Atribui a largura das colunas
            sFrm.Grelha.TableDescriptor.Columns(0).Width = 150
            sFrm.Grelha.TableDescriptor.Columns(1).Width = 400
            oRec = sFrm.Lista_Mostra
            sLin = oRec.GetValue("Código").ToString
        Catch ex As Exception
            sLin = ""
        End Try
        sFrm = Nothing
        CL_Dados = Nothing
        Return sLin
    End Function
    ''' <summary>
    ''' Follows the same steps as Entidades, using the rows from ListaHorarios.
    ''' </summary>
    Public Function Horarios() As String
        Dim CL_Dados As New CL_Dados
        Dim dtDados As New DataTable
        Dim sLin As String = String.Empty
        Dim oRec As Record
        Dim sFrm As Geral.Lista = New Geral.Lista
        Try
            dtDados = CL_Dados.ListaHorarios()
            sFrm.Titulo = "Lista de Horários"
            sFrm.LarguraDaJanela = 600
            sFrm.Lista_Prepara(dtDados)
            'Atribui a largura das colunas
            sFrm.Grelha.TableDescriptor.Columns(0).Width = 150
            sFrm.Grelha.TableDescriptor.Columns(1).Width = 400
            oRec = sFrm.Lista_Mostra
            sLin = oRec.GetValue("Código").ToString
        Catch ex As Exception
            sLin = ""
        End Try
        sFrm = Nothing
        CL_Dados = Nothing
        Return sLin
    End Function
    ''' <summary>
    ''' Follows the same steps as Entidades, using the rows from ListaCertificados. Only the title
    ''' differs from the other pickers.
    ''' </summary>
    Public Function Certificados() As String
        Dim CL_Dados As New CL_Dados
        Dim dtDados As New DataTable
        Dim sLin As String = String.Empty
        Dim oRec As Record
        Dim sFrm As Geral.Lista = New Geral.Lista
        Try
            dtDados = CL_Dados.ListaCertificados()
            sFrm.Titulo = "Lista de Certificados/Diplomas"
            sFrm.LarguraDaJanela = 600
            sFrm.Lista_Prepara(dtDados)
            'Atribui a largura das colunas
            sFrm.Grelha.TableDescriptor.Columns(0).Width = 150
            sFrm.Grelha.TableDescriptor.Columns(1).Width = 400
            oRec = sFrm.Lista_Mostra
            sLin = oRec.GetValue("Código").ToString
        Catch ex As Exception
            sLin = ""
        End Try
        sFrm = Nothing
        CL_Dados = Nothing
        Return sLin
    End Function
    ''' <summary>
    ''' Follows the same steps as Entidades, using the rows from ListaNiveis.
    ''' </summary>
    Public Function Niveis() As String
        Dim CL_Dados As New CL_Dados
        Dim dtDados As New DataTable
        Dim sLin As String = String.Empty
        Dim oRec As Record
        Dim sFrm As Geral.Lista = New Geral.Lista
        Try
            dtDados = CL_Dados.ListaNiveis()
            sFrm.Titulo = "Lista de Níveis"
            sFrm.LarguraDaJanela = 600
            sFrm.Lista_Prepara(dtDados)
            'Atribui a largura das colunas
            sFrm.Grelha.TableDescriptor.Columns(0).Width = 150
            sFrm.Grelha.TableDescriptor.Columns(1).Width = 400
            oRec = sFrm.Lista_Mostra
            sLin = oRec.GetValue("Código").ToString
        Catch ex As Exception
            sLin = ""
        End Try
        sFrm = Nothing
        CL_Dados = Nothing
        Return sLin
    End Function
    ''' <summary>
    ''' Follows the same steps as Entidades, using the rows from ListaFuncionarios. CL_Validacoes
    ''' has no matching lookup for this table.
    ''' </summary>
    Public Function Funcionarios() As String
        Dim CL_Dados As New CL_Dados
        Dim dtDados As New DataTable
        Dim sLin As String = String.Empty
        Dim oRec As Record
        Dim sFrm As Geral.Lista = New Geral.Lista
        Try
            dtDados = CL_Dados.ListaFuncionarios()
            sFrm.Titulo = "Lista de Funcionários"
            sFrm.LarguraDaJanela = 600
            sFrm.Lista_Prepara(dtDados)
            'Atribui a largura das colunas
            sFrm.Grelha.TableDescriptor.Columns(0).Width = 150
            sFrm.Grelha.TableDescriptor.Columns(1).Width = 400
            oRec = sFrm.Lista_Mostra
            sLin = oRec.GetValue("Código").ToString
        Catch ex As Exception
            sLin = ""
        End Try
        sFrm = Nothing
        CL_Dados = Nothing
        Return sLin
    End Function
    ''' <summary>
    ''' Follows the same steps as Entidades, using the rows from ListaEstabelecimentos. The code is
    ''' still read from "Código", although the matching CL_Validacoes lookup reads the "Descr"
    ''' column for its text.
    ''' </summary>
    Public Function Estabelecimentos() As String
        Dim CL_Dados As New CL_Dados
        Dim dtDados As New DataTable
        Dim sLin As String = String.Empty
        Dim oRec As Record
        Dim sFrm As Geral.Lista = New Geral.Lista
        Try
            dtDados = CL_Dados.ListaEstabelecimentos()
            sFrm.Titulo = "Lista de Estabelecimentos"
            sFrm.LarguraDaJanela = 600
            sFrm.Lista_Prepara(dtDados)
            'Atribui a largura das colunas
            sFrm.Grelha.TableDescriptor.Columns(0).Width = 150
            sFrm.Grelha.TableDescriptor.Columns(1).Width = 400
            oRec = sFrm.Lista_Mostra
            sLin = oRec.GetValue("Código").ToString
        Catch ex As Exception
            sLin = ""
        End Try
        sFrm = Nothing
        CL_Dados = Nothing
        Return sLin
    End Function
    ''' <summary>
    ''' Follows the same steps as Entidades, using the rows from ListaDepartamentos.
    ''' </summary>
    Public Function Departamentos() As String
        Dim CL_Dados As New CL_Dados
        Dim dtDados As New DataTable
        Dim sLin As String = String.Empty
        Dim oRec As Record
        Dim sFrm As Geral.Lista = New Geral.Lista
        Try
            dtDados = CL_Dados.ListaDepartamentos()
            sFrm.Titulo = "Lista de Departamentos"
            sFrm.LarguraDaJanela = 600
            sFrm.Lista_Prepara(dtDados)
            'Atribui a largura das colunas
            sFrm.Grelha.TableDescriptor.Columns(0).Width = 150
            sFrm.Grelha.TableDescriptor.Columns(1).Width = 400
            oRec = sFrm.Lista_Mostra
            sLin = oRec.GetValue("Código").ToString
        Catch ex As Exception
            sLin = ""
        End Try
        sFrm = Nothing
        CL_Dados = Nothing
        Return sLin
    End Function
    ''' <summary>
    ''' Follows the same steps as Entidades, using the rows from ListaCategorias.
    ''' </summary>
    Public Function Categorias() As String
        Dim CL_Dados As New CL_Dados
        Dim dtDados As New DataTable
        Dim sLin As String = String.Empty
        Dim oRec As Record
        Dim sFrm As Geral.Lista = New Geral.Lista
        Try
            dtDados = CL_Dados.ListaCategorias()
            sFrm.Titulo = "Lista de Categorias"
            sFrm.LarguraDaJanela = 600
            sFrm.Lista_Prepara(dtDados)
            'Atribui a largura das colunas
            sFrm.Grelha.TableDescriptor.Columns(0).Width = 150
            sFrm.Grelha.TableDescriptor.Columns(1).Width = 400
            oRec = sFrm.Lista_Mostra
            sLin = oRec.GetValue("Código").ToString
        Catch ex As Exception
            sLin = ""
        End Try
        sFrm = Nothing
        CL_Dados = Nothing
        Return sLin
    End Function
    ''' <summary>
    ''' Follows the same steps as Entidades, using the rows from ListaQualific.
    ''' </summary>
    Public Function Qualific() As String
        Dim CL_Dados As New CL_Dados
        Dim dtDados As New DataTable
        Dim sLin As String = String.Empty
        Dim oRec As Record
        Dim sFrm As Geral.Lista = New Geral.Lista
        Try
            dtDados = CL_Dados.ListaQualific()
            sFrm.Titulo = "Lista de Níveis Qualificação"
            sFrm.LarguraDaJanela = 600
            sFrm.Lista_Prepara(dtDados)
            'Atribui a largura das colunas
            sFrm.Grelha.TableDescriptor.Columns(0).Width = 150
            sFrm.Grelha.TableDescriptor.Columns(1).Width = 400
            oRec = sFrm.Lista_Mostra
            sLin = oRec.GetValue("Código").ToString
        Catch ex As Exception
            sLin = ""
        End Try
        sFrm = Nothing
        CL_Dados = Nothing
        Return sLin
    End Function
    ''' <summary>
    ''' Follows the same steps as Entidades, using the rows from ListaContratos.
    ''' </summary>
    Public Function Contratos() As String
        Dim CL_Dados As New CL_Dados
        Dim dtDados As New DataTable
        Dim sLin As String = String.Empty
        Dim oRec As Record
        Dim sFrm As Geral.Lista = New Geral.Lista
        Try
            dtDados = CL_Dados.ListaContratos()
            sFrm.Titulo = "Lista de Tipos de Contratos"
            sFrm.LarguraDaJanela = 600
            sFrm.Lista_Prepara(dtDados)
            'Atribui a largura das colunas
            sFrm.Grelha.TableDescriptor.Columns(0).Width = 150
            sFrm.Grelha.TableDescriptor.Columns(1).Width = 400
            oRec = sFrm.Lista_Mostra
            sLin = oRec.GetValue("Código").ToString
        Catch ex As Exception
            sLin = ""
        End Try
        sFrm = Nothing
        CL_Dados = Nothing
        Return sLin
    End Function
    ''' <summary>
    ''' This is the only picker that takes an argument. sDep is passed unchanged to ListaSeccoes,
    ''' and CL_Validacoes.Seccoes likewise pairs a section code with a department.
    ''' </summary>
    Public Function Seccoes(sDep As String) As String
        Dim CL_Dados As New CL_Dados
        Dim dtDados As New DataTable
        Dim sLin As String = String.Empty
        Dim oRec As Record
        Dim sFrm As Geral.Lista = New Geral.Lista

        Try
            ' An empty or unknown sDep is not checked here, and whatever ListaSeccoes returns for
            ' it is shown as is.
            dtDados = CL_Dados.ListaSeccoes(sDep)
            sFrm.Titulo = "Lista de Secções"
            sFrm.LarguraDaJanela = 600
            sFrm.Lista_Prepara(dtDados)
            'Atribui a largura das colunas
            sFrm.Grelha.TableDescriptor.Columns(0).Width = 150
            sFrm.Grelha.TableDescriptor.Columns(1).Width = 400
            oRec = sFrm.Lista_Mostra

            ' An empty string here can mean an error or no selection; the department given does
            ' not change that rule.
            sLin = oRec.GetValue("Código").ToString
        Catch ex As Exception
            sLin = ""
        End Try
        sFrm = Nothing
        CL_Dados = Nothing
        Return sLin
    End Function
End Class
