' Stand-in for Geral, the maker's library that cannot be had here: the data access, connection
' file and pick list members that Formação calls. SQL Server is replaced by MariaDB (MySqlConnector).
Imports System.IO
Imports System.Text.RegularExpressions
Imports MySqlConnector
Imports Syncfusion.Grouping
Imports Syncfusion.Windows.Forms.Grid.Grouping

Namespace Geral
    Public Class AcessoDados
        Public Property ConectionString As String

        ''' <summary>The rows of the query. Errors reach the caller.</summary>
        Public Function DataTable_Get(sql As String) As DataTable
            Dim dt As New DataTable
            Using da As New MySqlDataAdapter(ParaMariaDB(sql), ConectionString)
                da.Fill(dt)
            End Using
            Return dt
        End Function

        ''' <summary>Runs every statement in order in one transaction; on any error rolls back and returns False.</summary>
        Public Function ExecutaSqlEmTransacao(lista As List(Of String)) As Boolean
            Using cn As New MySqlConnection(ConectionString)
                cn.Open()
                Using tr = cn.BeginTransaction()
                    Try
                        For Each s In lista
                            Using cmd As New MySqlCommand(ParaMariaDB(s), cn, tr)
                                cmd.ExecuteNonQuery()
                            End Using
                        Next
                        tr.Commit()
                        Return True
                    Catch ex As Exception
                        tr.Rollback()
                        Return False
                    End Try
                End Using
            End Using
        End Function

        ' SQL Server's Convert(DateTime, 'text', 102) reads year, month and day; MariaDB's CAST reads
        ' the same text with any punctuation between the parts.
        Private Shared Function ParaMariaDB(sql As String) As String
            Return Regex.Replace(sql, "Convert\(\s*DateTime\s*,\s*('(?:[^']|'')*')\s*,\s*102\s*\)", "CAST($1 AS DATETIME)", RegexOptions.IgnoreCase)
        End Function
    End Class

    Public Class Base
        Public Sub Directoria_Criar(pasta As String)
            Directory.CreateDirectory(pasta)
        End Sub

        ''' <summary>Writes a new connection file pointing at this machine's MariaDB.</summary>
        Public Sub Ligacaodados_Criar(ficheiro As String)
            File.WriteAllLines(ficheiro, {"Servidor=localhost", "BaseDados=formacao", "Utilizador=formacao", "Password=formacao"})
        End Sub

        ''' <summary>Reads the connection file; True when its values open a connection.</summary>
        Public Function LigacaoBaseDados(ByRef ConnStr As String, ByRef sServer As String, ByRef sUser As String, ByRef sPass As String, ByRef sNomeBase As String, ficheiro As String) As Boolean
            Try
                Dim v = File.ReadAllLines(ficheiro).Where(Function(l) l.Contains("=")).ToDictionary(Function(l) l.Split("="c)(0).Trim(), Function(l) l.Substring(l.IndexOf("="c) + 1).Trim(), StringComparer.OrdinalIgnoreCase)
                sServer = v("Servidor") : sNomeBase = v("BaseDados") : sUser = v("Utilizador") : sPass = v("Password")
                ConnStr = New MySqlConnectionStringBuilder With {.Server = sServer, .Database = sNomeBase, .UserID = sUser, .Password = sPass}.ConnectionString
                Using cn As New MySqlConnection(ConnStr)
                    cn.Open()
                End Using
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
    End Class

    Public Class Sistema
    End Class

    ''' <summary>Pick list: a dialog over a grid; a row is chosen by double-click or Enter.</summary>
    Public Class Lista
        Inherits Form
        Public ReadOnly Grelha As New GridGroupingControl With {.Dock = DockStyle.Fill}
        Private Escolha As Record

        Public Sub New()
            Height = 400
            StartPosition = FormStartPosition.CenterParent
            Controls.Add(Grelha)
            Grelha.TableDescriptor.AllowEdit = False
            AddHandler Grelha.Grade.CellDoubleClick, Sub(s, e) If e.RowIndex >= 0 Then Escolhe()
        End Sub

        Public Property Titulo As String
            Get
                Return Text
            End Get
            Set(value As String)
                Text = value
            End Set
        End Property

        Public Property LarguraDaJanela As Integer
            Get
                Return Width
            End Get
            Set(value As Integer)
                Width = value
            End Set
        End Property

        Public Sub Lista_Prepara(dt As DataTable)
            Grelha.DataSource = dt
        End Sub

        ''' <summary>The chosen row's record, or Nothing when closed without a choice.</summary>
        Public Function Lista_Mostra() As Record
            Dim dono = ActiveForm
            ShowDialog()
            ' As on Windows, the form that opened the list is active again when it returns.
            For i = 1 To 50
                If ActiveForm Is dono Then Exit For
                Application.DoEvents()
                Threading.Thread.Sleep(10)
            Next
            Return Escolha
        End Function

        Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
            If keyData = Keys.Enter Then
                Escolhe()
            ElseIf keyData = Keys.Escape Then
                Close()
            Else
                Return MyBase.ProcessCmdKey(msg, keyData)
            End If
            Return True
        End Function

        Private Sub Escolhe()
            If Grelha.Grade.CurrentRow Is Nothing Then Return
            Escolha = New Record(CType(Grelha.Grade.CurrentRow.DataBoundItem, DataRowView).Row)
            Close()
        End Sub
    End Class
End Namespace
