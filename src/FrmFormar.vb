' Records one shared entry, made of hours, cost, notes and a set of looked-up codes, for every
' employee ticked in a grid. On load the form works out the settings file from the command line,
' builds the session in LigaBD, clears both input panels and fills the grid through
' Bt_Carga_Click. Each code box is checked against its lookup on Validating and shows the matching
' description in its label, and Ctrl+L or the button beside it opens a pick list. Leaving any
' employee filter rebuilds the grid, which drops all ticks. Bt_Conf_Click then writes one row per
' ticked employee through oDados and resets the screen.
Imports Syncfusion.Grouping
Imports Syncfusion.GridHelperClasses
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms.Grid.Grouping

Public Class FrmFormar
    ''' <summary>
    ''' Set True on both close paths, in FrmFormar_Closing and in Bt_sair_Click.
    ''' </summary>
    Private myQueroSair As Boolean = False
    ''' <summary>
    ''' Raw command line, kept as a field because LigaBD reads it again to choose between the public
    ''' folder and the path given here.
    ''' </summary>
    Dim sCmdLineStr As String
    ''' <summary>
    ''' Folder part of the command line, with its trailing backslash. It stays empty when the line
    ''' has no backslash, so LigaBD then joins an empty folder to the file name.
    ''' </summary>
    Dim sPercursoAlt As String
    ''' <summary>
    ''' File name of the settings file. LigaBD joins it either to sPercursoAlt or to the public
    ''' folder.
    ''' </summary>
    Dim sFicheiroisi As String
    Dim sNomeEmpresa As String
    ''' <summary>
    ''' One data object for the whole form: LerEmpresa, Bt_Carga_Click and Bt_Conf_Click all read
    ''' and write through it.
    ''' </summary>
    Dim oDados As New CL_Dados
    ''' <summary>
    ''' Read once when the form is created, so a culture change while the form is open is not seen.
    ''' The KeyPress and TextChanged handlers of Tb_Horas and Tb_Custo all compare against this
    ''' one-character string.
    ''' </summary>
    Dim DecimalSeparator As String = Application.CurrentCulture.NumberFormat.NumberDecimalSeparator
    ''' <summary>
    ''' When True, the next ActGrelhaCampos clears the grid's record filters. ActGrelhaCampos sets
    ''' it back to False after every bind.
    ''' </summary>
    Dim bLimpaFiltros As Boolean

    ''' <summary>
    ''' Order matters here. The path fields are filled first because LigaBD reads them. LigaBD then
    ''' runs before LerEmpresa and the first grid load, so mySession is set before oDados is first
    ''' used.
    ''' </summary>
    Private Sub FrmFormar_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        LocalizationProvider.Provider = New Localizer
        ' Command() gives the whole command line. It is split at the last backslash into a folder,
        ' kept with its trailing "\", and a file name. For example, "C:\Dados\isiFormacao.isi"
        ' gives "C:\Dados\" and "isiFormacao.isi". A line without a backslash is the file name alone,
        ' read from the current folder.
        sCmdLineStr = Command()
        If sCmdLineStr > "" Then
            sFicheiroisi = sCmdLineStr
            Dim LenStr As Integer
            LenStr = Len(sCmdLineStr)
            ' Scans from the end so the split happens at the last backslash. Mid is 1-based, so
            ' Mid(s, 1, i) keeps the backslash itself in the folder part.
            For i = LenStr To 1 Step -1
                If Mid(sCmdLineStr, i, 1) = "\" Then
                    sPercursoAlt = Mid(sCmdLineStr, 1, i)
                    sFicheiroisi = Mid(sCmdLineStr, i + 1)
                    Exit For
                End If
            Next
        Else
            ' No argument: only the file name is set here, and LigaBD puts it under
            ' %PUBLIC%\LORVENO.
            sFicheiroisi = "isiFormacao.isi"
        End If

        LigaBD()

        ' Centres the form on the working area using integer division. Example: a working area
        ' 1040 high and a form 600 high give 520 - 300 = 220 for Top.
        Me.Top = (My.Computer.Screen.WorkingArea.Height \ 2) - (Me.Height \ 2)
        Me.Left = (My.Computer.Screen.WorkingArea.Width \ 2) - (Me.Width \ 2)

        Lb_Versao.Text = "Versão: " & My.Application.Info.Version.ToString

        ' Both panels are cleared before the first load, so Limpar_Func has already set the
        ' default filter values that Bt_Carga_Click passes to CarregaFunc.
        Limpar_Forma()
        Limpar_Func()

        LerEmpresa()

        ' First grid fill, using the default filters just set. The Load event's sender and e are
        ' passed straight through.
        Bt_Carga_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Resets the upper panel, whose values Bt_Conf_Click copies into each saved row. Each code box
    ''' is cleared together with its description label, so no stale description outlives its code.
    ''' </summary>
    Public Sub Limpar_Forma()

        ' The entry date starts at the current date and time. Only the yyyy-MM-dd part is used
        ' when saving.
        dtp_Data.Value = Now
        Tb_Hora.Text = ""
        Tb_Entidade.Text = ""
        Lb_Entidade.Text = ""
        Tb_Sit.Text = ""
        Lb_Sit.Text = ""
        Tb_Per.Text = ""
        Lb_Per.Text = ""
        Tb_Area.Text = ""
        Lb_Area.Text = ""
        Tb_Modal.Text = ""
        Lb_Modal.Text = ""
        Tb_Inic.Text = ""
        Lb_Inic.Text = ""
        Tb_Horario.Text = ""
        Lb_Horario.Text = ""
        Tb_Cert.Text = ""
        Lb_Cert.Text = ""
        Tb_Nivel.Text = ""
        Lb_Nivel.Text = ""
        ' Hours and cost start empty. TransformaEmDouble turns empty text into 0 when saving.
        Tb_Horas.Text = ""
        Tb_Custo.Text = ""
        Tb_Obs.Text = ""

    End Sub

    ''' <summary>
    ''' Resets the employee filters that Bt_Carga_Click sends to CarregaFunc. The callers reload the
    ''' grid afterwards.
    ''' </summary>
    Public Sub Limpar_Func()

        ' These two defaults are the first two arguments of every CarregaFunc call made before the
        ' user edits these boxes.
        Tb_Func_1.Text = "0"
        Tb_Func_2.Text = "zzzzzz"
        Tb_Estab.Text = ""
        Lb_Estab.Text = ""
        Tb_Dep.Text = ""
        Lb_Dep.Text = ""
        Tb_Secc.Text = ""
        Lb_Secc.Text = ""
        Tb_Cat.Text = ""
        Lb_Cat.Text = ""
        Tb_Qual.Text = ""
        Lb_Qual.Text = ""
        Tb_Cont.Text = ""
        Lb_Cont.Text = ""
        ' The admission date filter is reset to now, and Bt_Carga_Click sends it as yyyy-MM-dd.
        dtp_DataAdmi.Value = Now
        ' Left unticked, so False is the last CarregaFunc argument after a reset.
        Cb_Form.Checked = False

    End Sub

    ''' <summary>
    ''' Builds mySession in four steps. It picks the settings file path, creates the file when it is
    ''' absent, and reads the connection details from it. On success it stores those details in the
    ''' session.
    ''' </summary>
    Private Sub LigaBD()
        Dim sFich As String = String.Empty
        ' KeyPreview lets FrmFormar_KeyDown see Enter and Escape before the focused control does.
        ' It is set here, before any input, because LigaBD runs from Load.
        Me.KeyPreview = True
        'Inicializa Ficheiro Config
        Dim GbBase As New Geral.Base

        ' Without a command line the file must be in %PUBLIC%\LORVENO, so that folder is handled
        ' first.
        If sCmdLineStr = "" Then
            'o ficheiro está obrigatoriamente na pasta public
            GbBase.Directoria_Criar(System.Environment.GetEnvironmentVariable("PUBLIC") & "\LORVENO")
            GbBase = Nothing
            ' The file name from the command-line split (or the default) is placed straight under
            ' the LORVENO folder created above.
            sFich = System.Environment.GetEnvironmentVariable("PUBLIC") & "\LORVENO\" & sFicheiroisi
        Else
            sFich = sPercursoAlt & sFicheiroisi
        End If

        ' A new session object is made on every call. Only FicheiroIni is known at this point, and
        ' the connection fields are filled further down.
        mySession = New cl_sessao With {
            .FicheiroIni = sFich
        }

        Dim ConnStr As String = String.Empty
        Dim sServer As String = String.Empty
        Dim sUser As String = String.Empty
        Dim sPass As String = String.Empty
        Dim sNomeBase As String = String.Empty
        'Cria Ficheiro de ligacao caso nao exista
        If System.IO.File.Exists(mySession.FicheiroIni) = False Then
            Dim LwBase As New Geral.Base
            LwBase.Ligacaodados_Criar(mySession.FicheiroIni)
            LwBase = Nothing
        End If

        Dim BD As New Geral.Base
        ' The five strings start empty and are copied into the session only when the call returns
        ' True. On False the session keeps just FicheiroIni, the file that was read.
        If BD.LigacaoBaseDados(ConnStr, sServer, sUser, sPass, sNomeBase, mySession.FicheiroIni) = True Then
            With mySession
                .ConnectionString = ConnStr
                .Servidor = sServer
                .SqlUser = sUser
                .SqlPassword = sPass
                .NomeBaseDados = sNomeBase
                ' After a successful connection, FicheiroIni is switched to isiConfirming.isi in
                ' %PUBLIC%\LORVENO, whatever file was read above. Later users of
                ' mySession.FicheiroIni see that path.
                .FicheiroIni = System.Environment.GetEnvironmentVariable("PUBLIC") & "\LORVENO\isiConfirming.isi"
            End With
        End If
        BD = Nothing
        Dim SISTEMA As New Geral.Sistema
        SISTEMA = Nothing
    End Sub

    ''' <summary>
    ''' Takes the Nome of the first row only. An empty table leaves sNomeEmpresa as an empty string
    ''' rather than an earlier value.
    ''' </summary>
    Public Sub LerEmpresa()
        Dim Dt As DataTable
        Dt = oDados.LerEmpresa()
        If Dt.Rows.Count > 0 Then
            sNomeEmpresa = Dt.Rows(0)("Nome").ToString
        Else
            sNomeEmpresa = ""
        End If
    End Sub

    ''' <summary>
    ''' Turns Enter into Tab and Escape into Shift+Tab for the whole form. KeyData includes
    ''' modifiers, so Shift+Enter or Ctrl+Escape are not matched.
    ''' </summary>
    Private Sub FrmFormar_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyData = Keys.Enter Then
            ' The Enter key causes the next control in the TabOrder
            ' of this control's parent form to be selected.
            e.SuppressKeyPress = True
            SendKeys.Send("{TAB}")
        End If
        ' Escape moves focus back to the previous control. Suppressing the key keeps it from
        ' reaching the control itself.
        If e.KeyData = Keys.Escape Then
            e.SuppressKeyPress = True
            SendKeys.Send("+{TAB}")
        End If
    End Sub


    ''' <summary>
    ''' Lets every close go through: e.Cancel is forced to False, so nothing in this handler stops
    ''' the form closing.
    ''' </summary>
    Private Sub FrmFormar_Closing(sender As Object, e As ComponentModel.CancelEventArgs) Handles Me.Closing

        myQueroSair = True
        e.Cancel = False

    End Sub

    ''' <summary>
    ''' Entity code check, the model for every lookup box on the form. Validar.Entidades returns a
    ''' list whose item 0 is "0" when the code is unknown and whose item 1 otherwise holds the
    ''' description. Unlike most boxes, an empty Entidade keeps focus here (e.Cancel True). This
    ''' matches Bt_Conf_Click, which refuses to save without it.
    ''' </summary>
    Private Sub Tb_Entidade_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles Tb_Entidade.Validating
        Dim Validar As New CL_Validacoes
        Dim String_Devolvida As List(Of String)

        If Trim(Tb_Entidade.Text) > "" Then
            String_Devolvida = Validar.Entidades(Tb_Entidade.Text)
            ' An unknown code shows the message, clears the box and keeps focus. The next attempt
            ' to leave finds the box empty and is held again, so a valid code must be entered
            ' before focus can move on.
            If String_Devolvida(0) = "0" Then
                e.Cancel = True
                MsgBox("A Entidade indicada não existe!", MsgBoxStyle.Critical, "")
                Lb_Entidade.Text = ""
                Tb_Entidade.Text = ""
            Else
                ' Item 1 is read only on success, so the list must then hold at least two items.
                Lb_Entidade.Text = String_Devolvida(1)
                e.Cancel = False
            End If
        Else
            Lb_Entidade.Text = ""
            Tb_Entidade.Text = ""
            e.Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' Ctrl+L opens the pick list. Because this runs on KeyUp of L, the list opens only while Ctrl
    ''' is still held when L is released.
    ''' </summary>
    Private Sub Tb_Entidade_KeyUp(sender As Object, e As KeyEventArgs) Handles Tb_Entidade.KeyUp
        Select Case e.KeyCode
            Case Keys.L
                If e.Control Then
                    Bt_Entidade_Click(sender, e)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Opens the entity pick list. A non-empty answer is written to the box, focus is put back on
    ''' it and a Tab is sent. Leaving the box then raises Tb_Entidade_Validating, which fills the
    ''' label. An empty answer only returns focus to the box.
    ''' </summary>
    Private Sub Bt_Entidade_Click(sender As Object, e As EventArgs) Handles Bt_Entidade.Click
        Dim oListas As New cl_Listas
        Dim Resposta As String

        Resposta = oListas.Entidades()
        If Resposta > "" Then
            Tb_Entidade.Text = Resposta
            Tb_Entidade.Select()
            SendKeys.Send("{TAB}")
        Else
            Tb_Entidade.Select()
        End If
        oListas = Nothing
    End Sub

    ''' <summary>
    ''' Same check as Tb_Entidade_Validating, against the situation lookup. An empty box also keeps
    ''' focus, because Bt_Conf_Click requires a situation.
    ''' </summary>
    Private Sub Tb_Sit_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles Tb_Sit.Validating
        Dim Validar As New CL_Validacoes
        Dim String_Devolvida As List(Of String)

        If Trim(Tb_Sit.Text) > "" Then
            String_Devolvida = Validar.Situacoes(Tb_Sit.Text)
            If String_Devolvida(0) = "0" Then
                e.Cancel = True
                MsgBox("A Situação indicada não existe!", MsgBoxStyle.Critical, "")
                Lb_Sit.Text = ""
                Tb_Sit.Text = ""
            Else
                Lb_Sit.Text = String_Devolvida(1)
                e.Cancel = False
            End If
        Else
            Tb_Sit.Text = ""
            Lb_Sit.Text = ""
            e.Cancel = True
        End If
    End Sub

    Private Sub Tb_Sit_KeyUp(sender As Object, e As KeyEventArgs) Handles Tb_Sit.KeyUp
        Select Case e.KeyCode
            Case Keys.L
                If e.Control Then
                    Bt_Sit_Click(sender, e)
                End If
        End Select
    End Sub


    ''' <summary>
    ''' Pick list for situations. The Tab it sends triggers Tb_Sit_Validating, which fills Lb_Sit.
    ''' </summary>
    Private Sub Bt_Sit_Click(sender As Object, e As EventArgs) Handles Bt_Sit.Click
        Dim oListas As New cl_Listas
        Dim Resposta As String

        Resposta = oListas.Situacoes()
        If Resposta > "" Then
            Tb_Sit.Text = Resposta
            Tb_Sit.Select()
            SendKeys.Send("{TAB}")
        Else
            Tb_Sit.Select()
        End If
        oListas = Nothing
    End Sub

    ''' <summary>
    ''' The period is optional: an empty box clears the label and lets focus leave (e.Cancel False),
    ''' unlike Entidade and Situação.
    ''' </summary>
    Private Sub Tb_Per_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles Tb_Per.Validating
        Dim Validar As New CL_Validacoes
        Dim String_Devolvida As List(Of String)

        If Trim(Tb_Per.Text) > "" Then
            String_Devolvida = Validar.Periodos(Tb_Per.Text)
            If String_Devolvida(0) = "0" Then
                e.Cancel = True
                MsgBox("O Período indicado não existe!", MsgBoxStyle.Critical, "")
                Lb_Per.Text = ""
                Tb_Per.Text = ""
            Else
                Lb_Per.Text = String_Devolvida(1)
                e.Cancel = False
            End If
        Else
            Lb_Per.Text = ""
            Tb_Per.Text = ""
            e.Cancel = False
        End If
    End Sub

    Private Sub Tb_Per_KeyUp(sender As Object, e As KeyEventArgs) Handles Tb_Per.KeyUp
        Select Case e.KeyCode
            Case Keys.L
                If e.Control Then
                    Bt_Per_Click(sender, e)
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Period pick list, following the same flow as Bt_Entidade_Click.
    ''' </summary>
    Private Sub Bt_Per_Click(sender As Object, e As EventArgs) Handles Bt_Per.Click
        Dim oListas As New cl_Listas
        Dim Resposta As String

        Resposta = oListas.Periodos()
        If Resposta > "" Then
            Tb_Per.Text = Resposta
            Tb_Per.Select()
            SendKeys.Send("{TAB}")
        Else
            Tb_Per.Select()
        End If
        oListas = Nothing
    End Sub

    ''' <summary>
    ''' Optional like the period box. An unknown area code is cleared and focus stays on the box.
    ''' </summary>
    Private Sub Tb_Area_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles Tb_Area.Validating
        Dim Validar As New CL_Validacoes
        Dim String_Devolvida As List(Of String)

        If Trim(Tb_Area.Text) > "" Then
            String_Devolvida = Validar.Areas(Tb_Area.Text)
            If String_Devolvida(0) = "0" Then
                e.Cancel = True
                MsgBox("A Área indicada não existe!", MsgBoxStyle.Critical, "")
                Lb_Area.Text = ""
                Tb_Area.Text = ""
            Else
                Lb_Area.Text = String_Devolvida(1)
                e.Cancel = False
            End If
        Else
            Lb_Area.Text = ""
            Tb_Area.Text = ""
            e.Cancel = False
        End If
    End Sub

    Private Sub Tb_Area_KeyUp(sender As Object, e As KeyEventArgs) Handles Tb_Area.KeyUp
        Select Case e.KeyCode
            Case Keys.L
                If e.Control Then
                    Bt_Area_Click(sender, e)
                End If
        End Select
    End Sub

    Private Sub Bt_Area_Click(sender As Object, e As EventArgs) Handles Bt_Area.Click
        Dim oListas As New cl_Listas
        Dim Resposta As String

        Resposta = oListas.Areas()
        If Resposta > "" Then
            Tb_Area.Text = Resposta
            Tb_Area.Select()
            SendKeys.Send("{TAB}")
        Else
            Tb_Area.Select()
        End If
        oListas = Nothing
    End Sub

    ''' <summary>
    ''' Modality lookup, optional, following the same pattern as Tb_Per_Validating.
    ''' </summary>
    Private Sub Tb_Modal_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles Tb_Modal.Validating
        Dim Validar As New CL_Validacoes
        Dim String_Devolvida As List(Of String)

        If Trim(Tb_Modal.Text) > "" Then
            String_Devolvida = Validar.Modalidades(Tb_Modal.Text)
            If String_Devolvida(0) = "0" Then
                e.Cancel = True
                MsgBox("A Modalidade indicada não existe!", MsgBoxStyle.Critical, "")
                Lb_Modal.Text = ""
                Tb_Modal.Text = ""
            Else
                Lb_Modal.Text = String_Devolvida(1)
                e.Cancel = False
            End If
        Else
            Lb_Modal.Text = ""
            Tb_Modal.Text = ""
            e.Cancel = False
        End If
    End Sub

    Private Sub Tb_Modal_KeyUp(sender As Object, e As KeyEventArgs) Handles Tb_Modal.KeyUp
        Select Case e.KeyCode
            Case Keys.L
                If e.Control Then
                    Bt_Modal_Click(sender, e)
                End If
        End Select
    End Sub

    Private Sub Bt_Modal_Click(sender As Object, e As EventArgs) Handles Bt_Modal.Click
        Dim oListas As New cl_Listas
        Dim Resposta As String

        Resposta = oListas.Modalidades()
        If Resposta > "" Then
            Tb_Modal.Text = Resposta
            Tb_Modal.Select()
            SendKeys.Send("{TAB}")
        Else
            Tb_Modal.Select()
        End If
        oListas = Nothing
    End Sub


    ''' <summary>
    ''' Initiative lookup, optional. An empty box leaves both box and label blank, and Bt_Conf_Click
    ''' then saves an empty string for it.
    ''' </summary>
    Private Sub Tb_Inic_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles Tb_Inic.Validating
        Dim Validar As New CL_Validacoes
        Dim String_Devolvida As List(Of String)

        If Trim(Tb_Inic.Text) > "" Then
            String_Devolvida = Validar.Iniciativas(Tb_Inic.Text)
            If String_Devolvida(0) = "0" Then
                e.Cancel = True
                MsgBox("A Iniciativa indicada não existe!", MsgBoxStyle.Critical, "")
                Lb_Inic.Text = ""
                Tb_Inic.Text = ""
            Else
                Lb_Inic.Text = String_Devolvida(1)
                e.Cancel = False
            End If
        Else
            Lb_Inic.Text = ""
            Tb_Inic.Text = ""
            e.Cancel = False
        End If
    End Sub

    Private Sub Tb_Inic_KeyUp(sender As Object, e As KeyEventArgs) Handles Tb_Inic.KeyUp
        Select Case e.KeyCode
            Case Keys.L
                If e.Control Then
                    Bt_Inic_Click(sender, e)
                End If
        End Select
    End Sub

    Private Sub Bt_Inic_Click(sender As Object, e As EventArgs) Handles Bt_Inic.Click
        Dim oListas As New cl_Listas
        Dim Resposta As String

        Resposta = oListas.Iniciativas()
        If Resposta > "" Then
            Tb_Inic.Text = Resposta
            Tb_Inic.Select()
            SendKeys.Send("{TAB}")
        Else
            Tb_Inic.Select()
        End If
        oListas = Nothing
    End Sub

    ''' <summary>
    ''' Schedule lookup, optional, with the same three outcomes. An empty box passes, an unknown
    ''' code is cleared and held, and a known code fills Lb_Horario.
    ''' </summary>
    Private Sub Tb_Horario_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles Tb_Horario.Validating
        Dim Validar As New CL_Validacoes
        Dim String_Devolvida As List(Of String)

        If Trim(Tb_Horario.Text) > "" Then
            String_Devolvida = Validar.Horarios(Tb_Horario.Text)
            If String_Devolvida(0) = "0" Then
                e.Cancel = True
                MsgBox("O Horaário indicado não existe!", MsgBoxStyle.Critical, "")
                Lb_Horario.Text = ""
                Tb_Horario.Text = ""
            Else
                Lb_Horario.Text = String_Devolvida(1)
                e.Cancel = False
            End If
        Else
            Lb_Horario.Text = ""
            Tb_Horario.Text = ""
            e.Cancel = False
        End If
    End Sub

    Private Sub Tb_Horario_KeyUp(sender As Object, e As KeyEventArgs) Handles Tb_Horario.KeyUp
        Select Case e.KeyCode
            Case Keys.L
                If e.Control Then
                    Bt_Horario_Click(sender, e)
                End If
        End Select
    End Sub

    Private Sub Bt_Horario_Click(sender As Object, e As EventArgs) Handles Bt_Horario.Click
        Dim oListas As New cl_Listas
        Dim Resposta As String

        Resposta = oListas.Horarios()
        If Resposta > "" Then
            Tb_Horario.Text = Resposta
            Tb_Horario.Select()
            SendKeys.Send("{TAB}")
        Else
            Tb_Horario.Select()
        End If
        oListas = Nothing
    End Sub

    ''' <summary>
    ''' Certificate lookup, optional. Bt_Conf_Click saves the code as CertDip.
    ''' </summary>
    Private Sub Tb_Cert_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles Tb_Cert.Validating
        Dim Validar As New CL_Validacoes
        Dim String_Devolvida As List(Of String)

        If Trim(Tb_Cert.Text) > "" Then
            String_Devolvida = Validar.Certificados(Tb_Cert.Text)
            If String_Devolvida(0) = "0" Then
                e.Cancel = True
                MsgBox("O Certificado/Diploma indicado não existe!", MsgBoxStyle.Critical, "")
                Lb_Cert.Text = ""
                Tb_Cert.Text = ""
            Else
                Lb_Cert.Text = String_Devolvida(1)
                e.Cancel = False
            End If
        Else
            Lb_Cert.Text = ""
            Tb_Cert.Text = ""
            e.Cancel = False
        End If
    End Sub

    Private Sub Tb_Cert_KeyUp(sender As Object, e As KeyEventArgs) Handles Tb_Cert.KeyUp
        Select Case e.KeyCode
            Case Keys.L
                If e.Control Then
                    Bt_Cert_Click(sender, e)
                End If
        End Select
    End Sub

    Private Sub Bt_Cert_Click(sender As Object, e As EventArgs) Handles Bt_Cert.Click
        Dim oListas As New cl_Listas
        Dim Resposta As String

        Resposta = oListas.Certificados()
        If Resposta > "" Then
            Tb_Cert.Text = Resposta
            Tb_Cert.Select()
            SendKeys.Send("{TAB}")
        Else
            Tb_Cert.Select()
        End If
        oListas = Nothing
    End Sub

    ''' <summary>
    ''' Level lookup, optional. Bt_Conf_Click saves the code as NivQual.
    ''' </summary>
    Private Sub Tb_Nivel_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles Tb_Nivel.Validating
        Dim Validar As New CL_Validacoes
        Dim String_Devolvida As List(Of String)

        If Trim(Tb_Nivel.Text) > "" Then
            String_Devolvida = Validar.Niveis(Tb_Nivel.Text)
            If String_Devolvida(0) = "0" Then
                e.Cancel = True
                MsgBox("O Nível indicado não existe!", MsgBoxStyle.Critical, "")
                Lb_Nivel.Text = ""
                Tb_Nivel.Text = ""
            Else
                Lb_Nivel.Text = String_Devolvida(1)
                e.Cancel = False
            End If
        Else
            Lb_Nivel.Text = ""
            Tb_Nivel.Text = ""
            e.Cancel = False
        End If
    End Sub

    Private Sub Tb_Nivel_KeyUp(sender As Object, e As KeyEventArgs) Handles Tb_Nivel.KeyUp
        Select Case e.KeyCode
            Case Keys.L
                If e.Control Then
                    Bt_Nivel_Click(sender, e)
                End If
        End Select
    End Sub

    Private Sub Bt_Nivel_Click(sender As Object, e As EventArgs) Handles Bt_Nivel.Click
        Dim oListas As New cl_Listas
        Dim Resposta As String

        Resposta = oListas.Niveis()
        If Resposta > "" Then
            Tb_Nivel.Text = Resposta
            Tb_Nivel.Select()
            SendKeys.Send("{TAB}")
        Else
            Tb_Nivel.Select()
        End If
        oListas = Nothing
    End Sub

    ''' <summary>
    ''' Keeps the cost box to digits, control keys and a single decimal separator. Letters, symbols
    ''' and punctuation other than DecimalSeparator are blocked first, and the second block then
    ''' re-admits punctuation by rewriting it. Example with "," as separator: typing "." is blocked,
    ''' then rewritten to "," and allowed, so typing 1 2 . 5 gives "12,5". With "." as separator,
    ''' only a typed "," is rewritten, and other punctuation stays blocked.
    ''' </summary>
    Private Sub Tb_Custo_KeyPress(ByVal sender As Object, e As KeyPressEventArgs) Handles Tb_Custo.KeyPress
        If (Char.IsPunctuation(e.KeyChar) And e.KeyChar.ToString <> DecimalSeparator) Or Char.IsLetter(e.KeyChar) Or Char.IsSymbol(e.KeyChar) Then
            e.Handled = True
        End If
        ' With a comma culture every punctuation key, "-" and "/" included, ends up as ",".
        ' Tb_Custo_TextChanged then removes any second one.
        If DecimalSeparator = "," Then
            If Char.IsPunctuation(e.KeyChar) Then
                e.KeyChar = CChar(DecimalSeparator)
                e.Handled = False
            End If
        Else
            If e.KeyChar.ToString = "," Then
                e.KeyChar = CChar(DecimalSeparator)
                e.Handled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same key filter as Tb_Custo_KeyPress, applied to the hours box.
    ''' </summary>
    Private Sub Tb_Horas_KeyPress(ByVal sender As Object, e As KeyPressEventArgs) Handles Tb_Horas.KeyPress
        If (Char.IsPunctuation(e.KeyChar) And e.KeyChar.ToString <> DecimalSeparator) Or Char.IsLetter(e.KeyChar) Or Char.IsSymbol(e.KeyChar) Then
            e.Handled = True
        End If
        If DecimalSeparator = "," Then
            If Char.IsPunctuation(e.KeyChar) Then
                e.KeyChar = CChar(DecimalSeparator)
                e.Handled = False
            End If
        Else
            If e.KeyChar.ToString = "," Then
                e.KeyChar = CChar(DecimalSeparator)
                e.Handled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Normalises the hours text on leaving: it is parsed with the current culture and written back
    ''' with two decimals. Example with "," as separator: "7,5" becomes 7.5 and then "7,50". Text
    ''' that does not parse, empty text included, becomes 0 and is shown as "0,00". The n2 format
    ''' may also add group separators for thousands.
    ''' </summary>
    Private Sub Tb_Horas_LostFocus(ByVal sender As Object, e As EventArgs) Handles Tb_Horas.LostFocus
        Dim Quantia As Decimal
        Quantia = CDec(TransformaEmDouble(Tb_Horas.Text.ToString))
        Tb_Horas.Text = Quantia.ToString("n2")
    End Sub

    ''' <summary>
    ''' Same normalising as Tb_Horas_LostFocus. Bt_Conf_Click later parses this formatted text again
    ''' with TransformaEmDouble.
    ''' </summary>
    Private Sub Tb_Custo_LostFocus(ByVal sender As Object, e As EventArgs) Handles Tb_Custo.LostFocus
        Dim Quantia As Decimal
        Quantia = CDec(TransformaEmDouble(Tb_Custo.Text.ToString))
        Tb_Custo.Text = Quantia.ToString("n2")
    End Sub

    ''' <summary>
    ''' Drops a second separator. If the text now holds two, the character just before the caret
    ''' (the one just typed) is removed and the caret put back. Example with ",": typing "," at the
    ''' end of "12,5" gives "12,5,", caret 5, index 4 removed, back to "12,5". When that character
    ''' is not a separator, as after pasting "1,2,3", the last separator is removed instead. Setting
    ''' Text raises TextChanged again, which removes the next extra one until one is left.
    ''' </summary>
    Private Sub Tb_Horas_TextChanged(ByVal sender As Object, e As EventArgs) Handles Tb_Horas.TextChanged
        Dim FirstSeparator As Integer
        Dim LastSeparator As Integer
        Dim CursorPosition As Integer
        If Tb_Horas.Text.Contains(DecimalSeparator) Then
            FirstSeparator = Tb_Horas.Text.IndexOf(DecimalSeparator)
            LastSeparator = Tb_Horas.Text.LastIndexOf(DecimalSeparator)
            If Not (FirstSeparator = LastSeparator) Then
                CursorPosition = Tb_Horas.SelectionStart - 1
                ' Falls back to LastSeparator in two cases: when the caret is at 0, which would
                ' give index -1, and when the character before the caret is not a separator.
                ' OrElse keeps Substring from being called with -1.
                If CursorPosition < 0 OrElse Tb_Horas.Text.Substring(CursorPosition, 1) <> DecimalSeparator Then CursorPosition = LastSeparator
                Tb_Horas.Text = Tb_Horas.Text.Remove(CursorPosition, 1)
                ' Setting Text moves the caret, so it is put back where the removed character was.
                Tb_Horas.SelectionStart = CursorPosition
            End If
        End If
    End Sub

    ''' <summary>
    ''' Cost-box twin of Tb_Horas_TextChanged, with the same removal rule. Together with
    ''' Tb_Custo_KeyPress it keeps at most one DecimalSeparator in the box.
    ''' </summary>
    Private Sub Tb_Custo_TextChanged(ByVal sender As Object, e As EventArgs) Handles Tb_Custo.TextChanged
        Dim FirstSeparator As Integer
        Dim LastSeparator As Integer
        Dim CursorPosition As Integer
        If Tb_Custo.Text.Contains(DecimalSeparator) Then
            FirstSeparator = Tb_Custo.Text.IndexOf(DecimalSeparator)
            LastSeparator = Tb_Custo.Text.LastIndexOf(DecimalSeparator)
            If Not (FirstSeparator = LastSeparator) Then
                CursorPosition = Tb_Custo.SelectionStart - 1
                If CursorPosition < 0 OrElse Tb_Custo.Text.Substring(CursorPosition, 1) <> DecimalSeparator Then CursorPosition = LastSeparator
                Tb_Custo.Text = Tb_Custo.Text.Remove(CursorPosition, 1)
                Tb_Custo.SelectionStart = CursorPosition
            End If
        End If
    End Sub

    ''' <summary>
    ''' Converts with the current culture and returns 0 on any failure, so blank or malformed hours
    ''' and cost are saved as 0 and never raise. A Nothing argument also gives 0. The function never
    ''' assigns to its ByRef argument.
    ''' </summary>
    Function TransformaEmDouble(ByRef anything As Object) As Double
        Dim retval As Double = 0
        Try
            retval = Convert.ToDouble(anything)
        Catch ex As Exception
            retval = 0
        End Try
        Return retval
    End Function


    ''' <summary>
    ''' Marks the deliberate exit before closing. FrmFormar_Closing sets the same flag.
    ''' </summary>
    Private Sub Bt_sair_Click(sender As Object, e As EventArgs) Handles Bt_sair.Click
        myQueroSair = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from every filter on the screen. Each reload starts all Marca ticks at
    ''' False, so leaving any filter box discards the current selection. An empty result hides the
    ''' grid and empties it, so nothing hidden stays ticked.
    ''' </summary>
    Private Sub Bt_Carga_Click(sender As Object, e As EventArgs) Handles Bt_Carga.Click
        Dim Dt As DataTable
        Dim DtLinha As DataRow
        ' The admission date filter goes out as four-digit year, month and day joined by dashes,
        ' whatever the culture's own date format is.
        Dim sDatas As String = Format(dtp_DataAdmi.Value, "yyyy-MM-dd")

        ' A fresh table is built on each call, so rows and ticks from the previous load are
        ' dropped.
        Dim DtNew As DataTable = CriaDataTable()

        ' All ten filters go out as typed, in this order: two employee codes, establishment,
        ' department, section, category, qualification, contract, admission date and the Cb_Form
        ' tick.
        Dt = oDados.CarregaFunc(Tb_Func_1.Text, Tb_Func_2.Text, Tb_Estab.Text, Tb_Dep.Text, Tb_Secc.Text, Tb_Cat.Text, Tb_Qual.Text, Tb_Cont.Text, sDatas, Cb_Form.Checked)
        If Dt.Rows.Count > 0 Then
            Grid.Visible = True
            ' Only NFunc and Nome are copied. Any other columns CarregaFunc returns stay out of
            ' the grid.
            For Each DtOrigem As DataRow In Dt.Rows
                DtLinha = DtNew.NewRow
                DtLinha("NFunc") = DtOrigem("NFunc")
                DtLinha("Nome") = DtOrigem("Nome")
                DtLinha("Marca") = False
                DtNew.Rows.Add(DtLinha)
            Next
            ' Rows cannot be added or removed, only edited. ActGrelhaCampos then makes NFunc and
            ' Nome read-only, leaving the Marca tick as the one editable cell.
            ActGrelha(False, False, True)
            ActGrelhaCampos(DtNew)
        Else
            ' With no rows the grid is hidden and bound to the empty table, so Bt_Marcar_Click and
            ' Bt_Conf_Click find no records.
            Grid.Visible = False
            Grid.DataSource = DtNew
        End If

    End Sub


    Private Sub Tb_Func_1_KeyUp(sender As Object, e As KeyEventArgs) Handles Tb_Func_1.KeyUp
        Select Case e.KeyCode
            Case Keys.L
                If e.Control Then
                    Bt_Func_1_Click(sender, e)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Employee pick list for the first code box. The Tab it sends leads to Tb_Func_1_Validating,
    ''' which reloads the grid.
    ''' </summary>
    Private Sub Bt_Func_1_Click(sender As Object, e As EventArgs) Handles Bt_Func_1.Click
        Dim oListas As New cl_Listas
        Dim Resposta As String

        Resposta = oListas.Funcionarios()
        If Resposta > "" Then
            Tb_Func_1.Text = Resposta
            Tb_Func_1.Select()
            SendKeys.Send("{TAB}")
        Else
            Tb_Func_1.Select()
        End If
        oListas = Nothing
    End Sub


    Private Sub Tb_Func_2_KeyUp(sender As Object, e As KeyEventArgs) Handles Tb_Func_2.KeyUp
        Select Case e.KeyCode
            Case Keys.L
                If e.Control Then
                    Bt_Func_2_Click(sender, e)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Same employee list, for the second code box.
    ''' </summary>
    Private Sub Bt_Func_2_Click(sender As Object, e As EventArgs) Handles Bt_Func_2.Click
        Dim oListas As New cl_Listas
        Dim Resposta As String

        Resposta = oListas.Funcionarios()
        If Resposta > "" Then
            Tb_Func_2.Text = Resposta
            Tb_Func_2.Select()
            SendKeys.Send("{TAB}")
        Else
            Tb_Func_2.Select()
        End If
        oListas = Nothing
    End Sub

    ''' <summary>
    ''' Establishment lookup, optional. Whatever the outcome, the grid is reloaded at the end, so
    ''' even a rejected code leads to a reload with the box cleared.
    ''' </summary>
    Private Sub Tb_Estab_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles Tb_Estab.Validating
        Dim Validar As New CL_Validacoes
        Dim String_Devolvida As List(Of String)

        If Trim(Tb_Estab.Text) > "" Then
            String_Devolvida = Validar.Estabelecimentos(Tb_Estab.Text)
            If String_Devolvida(0) = "0" Then
                e.Cancel = True
                MsgBox("O Estabelecimento indicado não existe!", MsgBoxStyle.Critical, "")
                Lb_Estab.Text = ""
                Tb_Estab.Text = ""
            Else
                Lb_Estab.Text = String_Devolvida(1)
                e.Cancel = False
            End If
        Else
            Lb_Estab.Text = ""
            Tb_Estab.Text = ""
            e.Cancel = False
        End If
        ' The reload runs after the box has been settled (valid, emptied or cleared), and any
        ' ticks made before leaving the box are lost.
        Bt_Carga_Click(sender, e)
    End Sub

    Private Sub Tb_Estab_KeyUp(sender As Object, e As KeyEventArgs) Handles Tb_Estab.KeyUp
        Select Case e.KeyCode
            Case Keys.L
                If e.Control Then
                    Bt_Estab_Click(sender, e)
                End If
        End Select
    End Sub

    Private Sub Bt_Estab_Click(sender As Object, e As EventArgs) Handles Bt_Estab.Click
        Dim oListas As New cl_Listas
        Dim Resposta As String

        Resposta = oListas.Estabelecimentos()
        If Resposta > "" Then
            Tb_Estab.Text = Resposta
            Tb_Estab.Select()
            SendKeys.Send("{TAB}")
        Else
            Tb_Estab.Select()
        End If
        oListas = Nothing
    End Sub

    ''' <summary>
    ''' Department lookup. The section box is emptied on every path, because a section is only
    ''' checked together with a department: Tb_Secc_Validating and Bt_Secc_Click both pass
    ''' Tb_Dep.Text.
    ''' </summary>
    Private Sub Tb_Dep_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles Tb_Dep.Validating
        Dim Validar As New CL_Validacoes
        Dim String_Devolvida As List(Of String)

        If Trim(Tb_Dep.Text) > "" Then
            String_Devolvida = Validar.Departamentos(Tb_Dep.Text)
            If String_Devolvida(0) = "0" Then
                e.Cancel = True
                MsgBox("O Departamento indicado não existe!", MsgBoxStyle.Critical, "")
                Lb_Dep.Text = ""
                Tb_Dep.Text = ""
                Tb_Secc.Text = ""
                Lb_Secc.Text = ""
            Else
                Lb_Dep.Text = String_Devolvida(1)
                Tb_Secc.Text = ""
                Lb_Secc.Text = ""
                e.Cancel = False
            End If
        Else
            Lb_Dep.Text = ""
            Tb_Dep.Text = ""
            Tb_Secc.Text = ""
            Lb_Secc.Text = ""
            e.Cancel = False
        End If
        Bt_Carga_Click(sender, e)
    End Sub

    Private Sub Tb_Dep_KeyUp(sender As Object, e As KeyEventArgs) Handles Tb_Dep.KeyUp
        Select Case e.KeyCode
            Case Keys.L
                If e.Control Then
                    Bt_Dep_Click(sender, e)
                End If
        End Select
    End Sub

    Private Sub Bt_Dep_Click(sender As Object, e As EventArgs) Handles Bt_Dep.Click
        Dim oListas As New cl_Listas
        Dim Resposta As String

        Resposta = oListas.Departamentos()
        If Resposta > "" Then
            Tb_Dep.Text = Resposta
            Tb_Dep.Select()
            SendKeys.Send("{TAB}")
        Else
            Tb_Dep.Select()
        End If
        oListas = Nothing
    End Sub

    ''' <summary>
    ''' Category lookup, optional, followed by a reload.
    ''' </summary>
    Private Sub Tb_Cat_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles Tb_Cat.Validating
        Dim Validar As New CL_Validacoes
        Dim String_Devolvida As List(Of String)

        If Trim(Tb_Cat.Text) > "" Then
            String_Devolvida = Validar.Categorias(Tb_Cat.Text)
            If String_Devolvida(0) = "0" Then
                e.Cancel = True
                MsgBox("A Categoria Profissional indicada não existe!", MsgBoxStyle.Critical, "")
                Lb_Cat.Text = ""
                Tb_Cat.Text = ""
            Else
                Lb_Cat.Text = String_Devolvida(1)
                e.Cancel = False
            End If
        Else
            Lb_Cat.Text = ""
            Tb_Cat.Text = ""
            e.Cancel = False
        End If
        Bt_Carga_Click(sender, e)
    End Sub

    Private Sub Tb_Cat_KeyUp(sender As Object, e As KeyEventArgs) Handles Tb_Cat.KeyUp
        Select Case e.KeyCode
            Case Keys.L
                If e.Control Then
                    Bt_Cat_Click(sender, e)
                End If
        End Select
    End Sub

    Private Sub Bt_Cat_Click(sender As Object, e As EventArgs) Handles Bt_Cat.Click
        Dim oListas As New cl_Listas
        Dim Resposta As String

        Resposta = oListas.Categorias()
        If Resposta > "" Then
            Tb_Cat.Text = Resposta
            Tb_Cat.Select()
            SendKeys.Send("{TAB}")
        Else
            Tb_Cat.Select()
        End If
        oListas = Nothing
    End Sub


    ''' <summary>
    ''' Qualification-level lookup, optional, followed by a reload.
    ''' </summary>
    Private Sub Tb_Qual_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles Tb_Qual.Validating
        Dim Validar As New CL_Validacoes
        Dim String_Devolvida As List(Of String)

        If Trim(Tb_Qual.Text) > "" Then
            String_Devolvida = Validar.Qualific(Tb_Qual.Text)
            If String_Devolvida(0) = "0" Then
                e.Cancel = True
                MsgBox("O Nível de Qualificação indicado não existe!", MsgBoxStyle.Critical, "")
                Lb_Qual.Text = ""
                Tb_Qual.Text = ""
            Else
                Lb_Qual.Text = String_Devolvida(1)
                e.Cancel = False
            End If
        Else
            Lb_Qual.Text = ""
            Tb_Qual.Text = ""
            e.Cancel = False
        End If
        Bt_Carga_Click(sender, e)
    End Sub

    Private Sub Tb_Qual_KeyUp(sender As Object, e As KeyEventArgs) Handles Tb_Qual.KeyUp
        Select Case e.KeyCode
            Case Keys.L
                If e.Control Then
                    Bt_Qual_Click(sender, e)
                End If
        End Select
    End Sub

    Private Sub Bt_Qual_Click(sender As Object, e As EventArgs) Handles Bt_Qual.Click
        Dim oListas As New cl_Listas
        Dim Resposta As String

        Resposta = oListas.Qualific()
        If Resposta > "" Then
            Tb_Qual.Text = Resposta
            Tb_Qual.Select()
            SendKeys.Send("{TAB}")
        Else
            Tb_Qual.Select()
        End If
        oListas = Nothing
    End Sub


    ''' <summary>
    ''' Contract-type lookup, optional, followed by a reload.
    ''' </summary>
    Private Sub Tb_Cont_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles Tb_Cont.Validating
        Dim Validar As New CL_Validacoes
        Dim String_Devolvida As List(Of String)

        If Trim(Tb_Cont.Text) > "" Then
            String_Devolvida = Validar.Contratos(Tb_Cont.Text)
            If String_Devolvida(0) = "0" Then
                e.Cancel = True
                MsgBox("O Tipo de Contrato indicado não existe!", MsgBoxStyle.Critical, "")
                Lb_Cont.Text = ""
                Tb_Cont.Text = ""
            Else
                Lb_Cont.Text = String_Devolvida(1)
                e.Cancel = False
            End If
        Else
            Lb_Cont.Text = ""
            Tb_Cont.Text = ""
            e.Cancel = False
        End If
        Bt_Carga_Click(sender, e)
    End Sub

    Private Sub Tb_Cont_KeyUp(sender As Object, e As KeyEventArgs) Handles Tb_Cont.KeyUp
        Select Case e.KeyCode
            Case Keys.L
                If e.Control Then
                    Bt_Cont_Click(sender, e)
                End If
        End Select
    End Sub

    Private Sub Bt_Cont_Click(sender As Object, e As EventArgs) Handles Bt_Cont.Click
        Dim oListas As New cl_Listas
        Dim Resposta As String

        Resposta = oListas.Contratos()
        If Resposta > "" Then
            Tb_Cont.Text = Resposta
            Tb_Cont.Select()
            SendKeys.Send("{TAB}")
        Else
            Tb_Cont.Select()
        End If
        oListas = Nothing
    End Sub


    ''' <summary>
    ''' Section lookup. The code is checked with Seccoes together with the current Tb_Dep.Text, so
    ''' the same code can pass under one department and fail under another.
    ''' </summary>
    Private Sub Tb_Secc_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles Tb_Secc.Validating
        Dim Validar As New CL_Validacoes
        Dim String_Devolvida As List(Of String)

        If Trim(Tb_Secc.Text) > "" Then
            String_Devolvida = Validar.Seccoes(Tb_Secc.Text, Tb_Dep.Text)
            If String_Devolvida(0) = "0" Then
                e.Cancel = True
                MsgBox("A Secção indicada não existe!", MsgBoxStyle.Critical, "")
                Lb_Secc.Text = ""
                Tb_Secc.Text = ""
            Else
                Lb_Secc.Text = String_Devolvida(1)
                e.Cancel = False
            End If
        Else
            Lb_Secc.Text = ""
            Tb_Secc.Text = ""
            e.Cancel = False
        End If
        Bt_Carga_Click(sender, e)
    End Sub

    Private Sub Tb_Secc_KeyUp(sender As Object, e As KeyEventArgs) Handles Tb_Secc.KeyUp
        Select Case e.KeyCode
            Case Keys.L
                If e.Control Then
                    Bt_Secc_Click(sender, e)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' The pick list is asked for the sections of the current department text.
    ''' </summary>
    Private Sub Bt_Secc_Click(sender As Object, e As EventArgs) Handles Bt_Secc.Click
        Dim oListas As New cl_Listas
        Dim Resposta As String

        Resposta = oListas.Seccoes(Tb_Dep.Text)
        If Resposta > "" Then
            Tb_Secc.Text = Resposta
            Tb_Secc.Select()
            SendKeys.Send("{TAB}")
        Else
            Tb_Secc.Select()
        End If
        oListas = Nothing
    End Sub


    ''' <summary>
    ''' Defines the grid table's columns. Marca is Boolean, so ActGrelhaCampos can show it as a
    ''' checkbox and Bt_Conf_Click can compare it with True. ActGrelhaCampos refers to all three
    ''' column names.
    ''' </summary>
    Function CriaDataTable() As DataTable
        Dim Dt As New DataTable
        Dt.Columns.Add("NFunc", GetType(String))
        Dt.Columns.Add("Nome", GetType(String))
        Dt.Columns.Add("Marca", GetType(Boolean))

        Return Dt
    End Function

    ''' <summary>
    ''' Applies the grid's fixed look and its three permissions: bPodeAdicionar goes to AllowNew,
    ''' bPodeApagar to AllowRemove and bPodeEditar to AllowEdit. Besides these, column sorting and
    ''' single-row selection are turned on.
    ''' </summary>
    Public Sub ActGrelha(bPodeAdicionar As Boolean, bPodeApagar As Boolean, bPodeEditar As Boolean)

        With Grid

            .GridVisualStyles = CType(9, GridVisualStyles)
            .EnableAutoSize = True

            .Table.DefaultRecordRowHeight = 20
            .Table.DefaultColumnHeaderRowHeight = 20
            .Table.Appearance.AnyRecordFieldCell.Font = New GridFontInfo(New Drawing.Font("Arial", 7, FontStyle.Regular))

            .AllowedOptimizations = CType(1, EngineOptimizations)

            'indica se pode ser alteradas as colunas com sort
            .TableOptions.AllowSortColumns = True

            .TableOptions.ListBoxSelectionMode = System.Windows.Forms.SelectionMode.One
            .TableOptions.ListBoxSelectionColorOptions = CType(1, GridListBoxSelectionColorOptions)

            .TableDescriptor.AllowEdit = bPodeEditar
            .TableDescriptor.AllowNew = bPodeAdicionar
            .TableDescriptor.AllowRemove = bPodeApagar
            .TopLevelGroupOptions.ShowCaption = False
            .BorderStyle = System.Windows.Forms.BorderStyle.None

        End With

    End Sub

    ''' <summary>
    ''' Binds the table and then sets the per-column layout. DataSource is set first and the columns
    ''' are then looked up by name, so the names NFunc, Nome and Marca must match CriaDataTable.
    ''' </summary>
    Public Sub ActGrelhaCampos(dtFunc As DataTable)

        With Grid

            .DataSource = dtFunc
            .TableOptions.AllowSelection = CType(129, GridSelectionFlags)
            .TableModel.Options.AlphaBlendSelectionColor = Color.Blue
            .TopLevelGroupOptions.ShowCaption = False

            If bLimpaFiltros Then
                'Limpa Filtros
                .TableDescriptor.RecordFilters.Clear()
            End If

            ' The filter is wired once; later reloads reuse it.
            Static gfilter As GridDynamicFilter
            ' A Static local in an instance method lives as long as this form, so WireGrid runs on
            ' the first bind only and later binds reuse the same filter.
            If gfilter Is Nothing Then
                gfilter = New GridDynamicFilter
                gfilter.WireGrid(Grid)
            End If
            .TopLevelGroupOptions.ShowFilterBar = True

            ' Every column can be filtered from the filter bar, with custom filter entry turned
            ' off.
            Dim Columns As GridColumnDescriptorCollectionEnumerator = .TableDescriptor.Columns.GetEnumerator()
            While Columns.MoveNext
                With Columns.Current
                    .AllowFilter = True
                    .FilterRowOptions.AllowCustomFilter = False
                End With
            End While
            ' Reset here so that a requested clear of the record filters happens only once.
            bLimpaFiltros = False

            .TableDescriptor.Columns("NFunc").Width = 80
            .TableDescriptor.Columns("NFunc").HeaderText = "Cod.Func."
            .TableDescriptor.Columns("NFunc").Appearance.AnyRecordFieldCell.HorizontalAlignment = GridHorizontalAlignment.Left
            .TableDescriptor.Columns("NFunc").Appearance.AnyRecordFieldCell.VerticalAlignment = GridVerticalAlignment.Middle
            ' Code and name are read-only, so the tick is the only value a user can change.
            .TableDescriptor.Columns("NFunc").ReadOnly = True

            .TableDescriptor.Columns("Nome").Width = 300
            .TableDescriptor.Columns("Nome").HeaderText = "Nome Funcionário"
            .TableDescriptor.Columns("Nome").Appearance.AnyRecordFieldCell.HorizontalAlignment = GridHorizontalAlignment.Left
            .TableDescriptor.Columns("Nome").Appearance.AnyRecordFieldCell.VerticalAlignment = GridVerticalAlignment.Middle
            .TableDescriptor.Columns("Nome").ReadOnly = True

            .TableDescriptor.Columns("Marca").Width = 38
            .TableDescriptor.Columns("Marca").HeaderText = "Sel."
            .TableDescriptor.Columns("Marca").Appearance.AnyRecordFieldCell.HorizontalAlignment = GridHorizontalAlignment.Center
            .TableDescriptor.Columns("Marca").Appearance.AnyRecordFieldCell.VerticalAlignment = GridVerticalAlignment.Middle
            ' Shown as a checkbox bound to the Boolean Marca value.
            .TableDescriptor.Columns("Marca").Appearance.AnyRecordFieldCell.CellType = GridCellTypeName.CheckBox
            .TableDescriptor.Columns("Marca").Appearance.AnyRecordFieldCell.ValueMember = "Marca"

        End With
    End Sub

    ''' <summary>
    ''' Leaving either employee code box reloads the grid. These two boxes have no lookup check of
    ''' their own.
    ''' </summary>
    Private Sub Tb_Func_1_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles Tb_Func_1.Validating
        Bt_Carga_Click(sender, e)
    End Sub

    Private Sub Tb_Func_2_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles Tb_Func_2.Validating
        Bt_Carga_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Leaving the admission date reloads the grid with the new date.
    ''' </summary>
    Private Sub dtp_DataAdmi_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles dtp_DataAdmi.Validating
        Bt_Carga_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Clears the upper panel only. The grid and its ticks stay as they are.
    ''' </summary>
    Private Sub bt_cancelar_Form_Click(sender As Object, e As EventArgs) Handles bt_cancelar_Form.Click
        Limpar_Forma()
    End Sub

    ''' <summary>
    ''' Resets the filters and reloads the grid, which also clears every tick.
    ''' </summary>
    Private Sub bt_Cancelar_Func_Click(sender As Object, e As EventArgs) Handles bt_Cancelar_Func.Click
        Limpar_Func()
        Bt_Carga_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Full reset: both panels are cleared, then the grid is reloaded with the default filters.
    ''' </summary>
    Private Sub Bt_Cancelar_Geral_Click(sender As Object, e As EventArgs) Handles Bt_Cancelar_Geral.Click
        Limpar_Forma()
        Limpar_Func()
        Bt_Carga_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Ticks or unticks every record at once, using the button caption as the state. "&amp;Marcar"
    ''' means tick all and flips the caption to "&amp;Desmarcar", and the next click reverses both.
    ''' The "&amp;" makes the next letter the access key. Bt_Carga_Click does not touch the caption,
    ''' so after a reload the next click follows the caption last shown.
    ''' </summary>
    Private Sub Bt_Marcar_Click(sender As Object, e As EventArgs) Handles Bt_Marcar.Click
        Dim i As Int16
        Dim Linha As Record

        For i = 0 To Grid.Table.Records.Count - 1
            Linha = Grid.Table.Records.Item(i)

            If Bt_Marcar.Text = "&Marcar" Then
                Linha.SetValue("Marca", True)
            Else
                Linha.SetValue("Marca", False)
            End If
        Next
        If Bt_Marcar.Text = "&Marcar" Then
            Bt_Marcar.Text = "&Desmarcar"
        Else
            Bt_Marcar.Text = "&Marcar"
        End If
    End Sub

    ''' <summary>
    ''' Leaving the checkbox reloads the grid, with its state as the last CarregaFunc argument.
    ''' </summary>
    Private Sub Cb_Form_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles Cb_Form.Validating
        Bt_Carga_Click(sender, e)
    End Sub


    ''' <summary>
    ''' Saves the upper panel for every ticked employee; Hora, Entidade and Situação must be filled.
    ''' For each ticked record, LerForPro looks up an existing row for that employee, date, entity
    ''' and hour. If one comes back, its first row is overwritten and saved with bExiste True;
    ''' otherwise a new row is added and saved with False. Example: ticks on two employees where
    ''' only the first already has a row give one update and one insert, each in its own GravaForPro
    ''' call.
    ''' </summary>
    Private Sub Bt_Conf_Click(sender As Object, e As EventArgs) Handles Bt_Conf.Click
        Dim i As Int16
        Dim Linha As Record
        Dim Dt_Form As DataTable
        Dim bExiste As Boolean
        Dim sDatas As String

        ' Checked before the loop, so nothing is saved when any of the three is empty. Tb_Hora is
        ' only tested for being empty, not for its format.
        If Tb_Hora.Text = "" Or Tb_Entidade.Text = "" Or Tb_Sit.Text = "" Then
            MsgBox("Falta introduzir um dos campos (Hora,Entidade,Situação)!", MsgBoxStyle.Critical, "")
            Exit Sub
        End If

        For i = 0 To Grid.Table.Records.Count - 1
            Linha = Grid.Table.Records.Item(i)

            If Linha.GetValue("Marca") = True Then
                ' The date comes from dtp_Data, not from the admission filter, and is sent as
                ' yyyy-MM-dd.
                sDatas = Format(dtp_Data.Value, "yyyy-MM-dd")
                Dt_Form = oDados.LerForPro(Linha.GetValue("NFunc"), sDatas, Tb_Entidade.Text, Tb_Hora.Text)

                If Dt_Form.Rows.Count > 0 Then
                    ' The key values are written back too, so the updated row carries the same
                    ' employee, date, entity and hour it was found by. The entity code is stored
                    ' in the Tipo column.
                    Dt_Form.Rows(0)("NFunc") = Linha.GetValue("NFunc").ToString()
                    Dt_Form.Rows(0)("Data") = sDatas
                    Dt_Form.Rows(0)("Tipo") = Tb_Entidade.Text

                    ' Blank or unparsable hours and cost are saved as 0 through
                    ' TransformaEmDouble.
                    Dt_Form.Rows(0)("NHoras") = TransformaEmDouble(Tb_Horas.Text)
                    Dt_Form.Rows(0)("Custo") = TransformaEmDouble(Tb_Custo.Text)
                    Dt_Form.Rows(0)("Obs") = Tb_Obs.Text
                    Dt_Form.Rows(0)("SitFReq") = Tb_Sit.Text
                    Dt_Form.Rows(0)("Periodo") = Tb_Per.Text
                    Dt_Form.Rows(0)("AreaEduc") = Tb_Area.Text
                    Dt_Form.Rows(0)("Modalidade") = Tb_Modal.Text
                    Dt_Form.Rows(0)("Iniciativa") = Tb_Inic.Text
                    Dt_Form.Rows(0)("Horario") = Tb_Horario.Text
                    Dt_Form.Rows(0)("CertDip") = Tb_Cert.Text
                    Dt_Form.Rows(0)("NivQual") = Tb_Nivel.Text
                    Dt_Form.Rows(0)("Hora") = Tb_Hora.Text
                    bExiste = True
                Else
                    ' No existing row was found, so a new one is built from Dt_Form's own schema
                    ' and carries whatever columns LerForPro returned.
                    Dim nRow As DataRow = Dt_Form.NewRow
                    nRow("NFunc") = Linha.GetValue("NFunc").ToString()
                    nRow("Data") = sDatas
                    nRow("Tipo") = Tb_Entidade.Text

                    nRow("NHoras") = TransformaEmDouble(Tb_Horas.Text)
                    nRow("Custo") = TransformaEmDouble(Tb_Custo.Text)
                    nRow("Obs") = Tb_Obs.Text
                    nRow("SitFReq") = Tb_Sit.Text
                    nRow("Periodo") = Tb_Per.Text
                    nRow("AreaEduc") = Tb_Area.Text
                    nRow("Modalidade") = Tb_Modal.Text
                    nRow("Iniciativa") = Tb_Inic.Text
                    nRow("Horario") = Tb_Horario.Text
                    nRow("CertDip") = Tb_Cert.Text
                    nRow("NivQual") = Tb_Nivel.Text
                    nRow("Hora") = Tb_Hora.Text
                    bExiste = False
                    Dt_Form.Rows.Add(nRow)
                End If
                ' One save per ticked employee. The flag tells GravaForPro whether the row came
                ' from an existing record.
                oDados.GravaForPro(Dt_Form, bExiste)
            End If
        Next

        ' After the loop both panels are cleared and the grid is reloaded, so all ticks are
        ' dropped even when no employee was ticked.
        Limpar_Forma()
        Limpar_Func()
        Bt_Carga_Click(sender, e)
    End Sub

End Class
