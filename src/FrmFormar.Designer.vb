<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmFormar
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmFormar))
        Me.Lb_Versao = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Lb_Nivel = New System.Windows.Forms.Label()
        Me.bt_cancelar_Form = New System.Windows.Forms.Button()
        Me.Lb_Cert = New System.Windows.Forms.Label()
        Me.Lb_Horario = New System.Windows.Forms.Label()
        Me.Lb_Inic = New System.Windows.Forms.Label()
        Me.Lb_Modal = New System.Windows.Forms.Label()
        Me.Lb_Area = New System.Windows.Forms.Label()
        Me.Lb_Per = New System.Windows.Forms.Label()
        Me.Lb_Sit = New System.Windows.Forms.Label()
        Me.Lb_Entidade = New System.Windows.Forms.Label()
        Me.Bt_Nivel = New System.Windows.Forms.Button()
        Me.Bt_Cert = New System.Windows.Forms.Button()
        Me.Bt_Horario = New System.Windows.Forms.Button()
        Me.Bt_Inic = New System.Windows.Forms.Button()
        Me.Bt_Modal = New System.Windows.Forms.Button()
        Me.Bt_Area = New System.Windows.Forms.Button()
        Me.Bt_Per = New System.Windows.Forms.Button()
        Me.Bt_Sit = New System.Windows.Forms.Button()
        Me.Bt_Entidade = New System.Windows.Forms.Button()
        Me.Tb_Obs = New System.Windows.Forms.TextBox()
        Me.Tb_Custo = New System.Windows.Forms.TextBox()
        Me.Tb_Horas = New System.Windows.Forms.TextBox()
        Me.Tb_Nivel = New System.Windows.Forms.TextBox()
        Me.Tb_Cert = New System.Windows.Forms.TextBox()
        Me.Tb_Horario = New System.Windows.Forms.TextBox()
        Me.Tb_Inic = New System.Windows.Forms.TextBox()
        Me.Tb_Modal = New System.Windows.Forms.TextBox()
        Me.Tb_Area = New System.Windows.Forms.TextBox()
        Me.Tb_Per = New System.Windows.Forms.TextBox()
        Me.Tb_Sit = New System.Windows.Forms.TextBox()
        Me.Tb_Entidade = New System.Windows.Forms.TextBox()
        Me.Tb_Hora = New System.Windows.Forms.TextBox()
        Me.dtp_Data = New System.Windows.Forms.DateTimePicker()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Bt_Conf = New System.Windows.Forms.Button()
        Me.Bt_sair = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.bt_Cancelar_Func = New System.Windows.Forms.Button()
        Me.Lb_Cont = New System.Windows.Forms.Label()
        Me.Lb_Qual = New System.Windows.Forms.Label()
        Me.Lb_Cat = New System.Windows.Forms.Label()
        Me.Lb_Secc = New System.Windows.Forms.Label()
        Me.Lb_Dep = New System.Windows.Forms.Label()
        Me.Lb_Estab = New System.Windows.Forms.Label()
        Me.Bt_Cont = New System.Windows.Forms.Button()
        Me.Bt_Qual = New System.Windows.Forms.Button()
        Me.Bt_Cat = New System.Windows.Forms.Button()
        Me.Bt_Secc = New System.Windows.Forms.Button()
        Me.Bt_Dep = New System.Windows.Forms.Button()
        Me.Bt_Estab = New System.Windows.Forms.Button()
        Me.dtp_DataAdmi = New System.Windows.Forms.DateTimePicker()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Tb_Cont = New System.Windows.Forms.TextBox()
        Me.Tb_Cat = New System.Windows.Forms.TextBox()
        Me.Tb_Secc = New System.Windows.Forms.TextBox()
        Me.Tb_Dep = New System.Windows.Forms.TextBox()
        Me.Tb_Estab = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Tb_Qual = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Cb_Form = New System.Windows.Forms.CheckBox()
        Me.Bt_Carga = New System.Windows.Forms.Button()
        Me.Bt_Func_2 = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Tb_Func_2 = New System.Windows.Forms.TextBox()
        Me.Bt_Func_1 = New System.Windows.Forms.Button()
        Me.Tb_Func_1 = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Grid = New Syncfusion.Windows.Forms.Grid.Grouping.GridGroupingControl()
        Me.Bt_Cancelar_Geral = New System.Windows.Forms.Button()
        Me.Bt_Marcar = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Lb_Versao
        '
        Me.Lb_Versao.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lb_Versao.Location = New System.Drawing.Point(763, 9)
        Me.Lb_Versao.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Lb_Versao.Name = "Lb_Versao"
        Me.Lb_Versao.Size = New System.Drawing.Size(103, 14)
        Me.Lb_Versao.TabIndex = 838
        Me.Lb_Versao.Text = "Pasta"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(30, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Data"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Lb_Nivel)
        Me.GroupBox1.Controls.Add(Me.bt_cancelar_Form)
        Me.GroupBox1.Controls.Add(Me.Lb_Cert)
        Me.GroupBox1.Controls.Add(Me.Lb_Horario)
        Me.GroupBox1.Controls.Add(Me.Lb_Inic)
        Me.GroupBox1.Controls.Add(Me.Lb_Modal)
        Me.GroupBox1.Controls.Add(Me.Lb_Area)
        Me.GroupBox1.Controls.Add(Me.Lb_Per)
        Me.GroupBox1.Controls.Add(Me.Lb_Sit)
        Me.GroupBox1.Controls.Add(Me.Lb_Entidade)
        Me.GroupBox1.Controls.Add(Me.Bt_Nivel)
        Me.GroupBox1.Controls.Add(Me.Bt_Cert)
        Me.GroupBox1.Controls.Add(Me.Bt_Horario)
        Me.GroupBox1.Controls.Add(Me.Bt_Inic)
        Me.GroupBox1.Controls.Add(Me.Bt_Modal)
        Me.GroupBox1.Controls.Add(Me.Bt_Area)
        Me.GroupBox1.Controls.Add(Me.Bt_Per)
        Me.GroupBox1.Controls.Add(Me.Bt_Sit)
        Me.GroupBox1.Controls.Add(Me.Bt_Entidade)
        Me.GroupBox1.Controls.Add(Me.Tb_Obs)
        Me.GroupBox1.Controls.Add(Me.Tb_Custo)
        Me.GroupBox1.Controls.Add(Me.Tb_Horas)
        Me.GroupBox1.Controls.Add(Me.Tb_Nivel)
        Me.GroupBox1.Controls.Add(Me.Tb_Cert)
        Me.GroupBox1.Controls.Add(Me.Tb_Horario)
        Me.GroupBox1.Controls.Add(Me.Tb_Inic)
        Me.GroupBox1.Controls.Add(Me.Tb_Modal)
        Me.GroupBox1.Controls.Add(Me.Tb_Area)
        Me.GroupBox1.Controls.Add(Me.Tb_Per)
        Me.GroupBox1.Controls.Add(Me.Tb_Sit)
        Me.GroupBox1.Controls.Add(Me.Tb_Entidade)
        Me.GroupBox1.Controls.Add(Me.Tb_Hora)
        Me.GroupBox1.Controls.Add(Me.dtp_Data)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 20)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(485, 500)
        Me.GroupBox1.TabIndex = 839
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Caracterização da  Formação"
        '
        'Lb_Nivel
        '
        Me.Lb_Nivel.AutoSize = True
        Me.Lb_Nivel.Location = New System.Drawing.Point(208, 330)
        Me.Lb_Nivel.Name = "Lb_Nivel"
        Me.Lb_Nivel.Size = New System.Drawing.Size(102, 13)
        Me.Lb_Nivel.TabIndex = 803
        Me.Lb_Nivel.Text = "Entidade Formadora"
        '
        'bt_cancelar_Form
        '
        Me.bt_cancelar_Form.Location = New System.Drawing.Point(15, 465)
        Me.bt_cancelar_Form.Name = "bt_cancelar_Form"
        Me.bt_cancelar_Form.Size = New System.Drawing.Size(75, 23)
        Me.bt_cancelar_Form.TabIndex = 805
        Me.bt_cancelar_Form.Text = "Ca&ncelar"
        Me.bt_cancelar_Form.UseVisualStyleBackColor = True
        '
        'Lb_Cert
        '
        Me.Lb_Cert.AutoSize = True
        Me.Lb_Cert.Location = New System.Drawing.Point(208, 300)
        Me.Lb_Cert.Name = "Lb_Cert"
        Me.Lb_Cert.Size = New System.Drawing.Size(102, 13)
        Me.Lb_Cert.TabIndex = 802
        Me.Lb_Cert.Text = "Entidade Formadora"
        '
        'Lb_Horario
        '
        Me.Lb_Horario.AutoSize = True
        Me.Lb_Horario.Location = New System.Drawing.Point(208, 270)
        Me.Lb_Horario.Name = "Lb_Horario"
        Me.Lb_Horario.Size = New System.Drawing.Size(102, 13)
        Me.Lb_Horario.TabIndex = 801
        Me.Lb_Horario.Text = "Entidade Formadora"
        '
        'Lb_Inic
        '
        Me.Lb_Inic.AutoSize = True
        Me.Lb_Inic.Location = New System.Drawing.Point(208, 240)
        Me.Lb_Inic.Name = "Lb_Inic"
        Me.Lb_Inic.Size = New System.Drawing.Size(102, 13)
        Me.Lb_Inic.TabIndex = 800
        Me.Lb_Inic.Text = "Entidade Formadora"
        '
        'Lb_Modal
        '
        Me.Lb_Modal.AutoSize = True
        Me.Lb_Modal.Location = New System.Drawing.Point(208, 210)
        Me.Lb_Modal.Name = "Lb_Modal"
        Me.Lb_Modal.Size = New System.Drawing.Size(102, 13)
        Me.Lb_Modal.TabIndex = 799
        Me.Lb_Modal.Text = "Entidade Formadora"
        '
        'Lb_Area
        '
        Me.Lb_Area.AutoSize = True
        Me.Lb_Area.Location = New System.Drawing.Point(208, 180)
        Me.Lb_Area.Name = "Lb_Area"
        Me.Lb_Area.Size = New System.Drawing.Size(102, 13)
        Me.Lb_Area.TabIndex = 798
        Me.Lb_Area.Text = "Entidade Formadora"
        '
        'Lb_Per
        '
        Me.Lb_Per.AutoSize = True
        Me.Lb_Per.Location = New System.Drawing.Point(208, 150)
        Me.Lb_Per.Name = "Lb_Per"
        Me.Lb_Per.Size = New System.Drawing.Size(102, 13)
        Me.Lb_Per.TabIndex = 797
        Me.Lb_Per.Text = "Entidade Formadora"
        '
        'Lb_Sit
        '
        Me.Lb_Sit.AutoSize = True
        Me.Lb_Sit.Location = New System.Drawing.Point(208, 120)
        Me.Lb_Sit.Name = "Lb_Sit"
        Me.Lb_Sit.Size = New System.Drawing.Size(102, 13)
        Me.Lb_Sit.TabIndex = 796
        Me.Lb_Sit.Text = "Entidade Formadora"
        '
        'Lb_Entidade
        '
        Me.Lb_Entidade.AutoSize = True
        Me.Lb_Entidade.Location = New System.Drawing.Point(208, 90)
        Me.Lb_Entidade.Name = "Lb_Entidade"
        Me.Lb_Entidade.Size = New System.Drawing.Size(102, 13)
        Me.Lb_Entidade.TabIndex = 795
        Me.Lb_Entidade.Text = "Entidade Formadora"
        '
        'Bt_Nivel
        '
        Me.Bt_Nivel.CausesValidation = False
        Me.Bt_Nivel.Location = New System.Drawing.Point(172, 330)
        Me.Bt_Nivel.Name = "Bt_Nivel"
        Me.Bt_Nivel.Size = New System.Drawing.Size(21, 21)
        Me.Bt_Nivel.TabIndex = 794
        Me.Bt_Nivel.TabStop = False
        Me.Bt_Nivel.Text = "..."
        Me.Bt_Nivel.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Bt_Nivel.UseVisualStyleBackColor = True
        '
        'Bt_Cert
        '
        Me.Bt_Cert.CausesValidation = False
        Me.Bt_Cert.Location = New System.Drawing.Point(172, 300)
        Me.Bt_Cert.Name = "Bt_Cert"
        Me.Bt_Cert.Size = New System.Drawing.Size(21, 21)
        Me.Bt_Cert.TabIndex = 793
        Me.Bt_Cert.TabStop = False
        Me.Bt_Cert.Text = "..."
        Me.Bt_Cert.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Bt_Cert.UseVisualStyleBackColor = True
        '
        'Bt_Horario
        '
        Me.Bt_Horario.CausesValidation = False
        Me.Bt_Horario.Location = New System.Drawing.Point(172, 270)
        Me.Bt_Horario.Name = "Bt_Horario"
        Me.Bt_Horario.Size = New System.Drawing.Size(21, 21)
        Me.Bt_Horario.TabIndex = 792
        Me.Bt_Horario.TabStop = False
        Me.Bt_Horario.Text = "..."
        Me.Bt_Horario.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Bt_Horario.UseVisualStyleBackColor = True
        '
        'Bt_Inic
        '
        Me.Bt_Inic.CausesValidation = False
        Me.Bt_Inic.Location = New System.Drawing.Point(172, 240)
        Me.Bt_Inic.Name = "Bt_Inic"
        Me.Bt_Inic.Size = New System.Drawing.Size(21, 21)
        Me.Bt_Inic.TabIndex = 791
        Me.Bt_Inic.TabStop = False
        Me.Bt_Inic.Text = "..."
        Me.Bt_Inic.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Bt_Inic.UseVisualStyleBackColor = True
        '
        'Bt_Modal
        '
        Me.Bt_Modal.CausesValidation = False
        Me.Bt_Modal.Location = New System.Drawing.Point(172, 210)
        Me.Bt_Modal.Name = "Bt_Modal"
        Me.Bt_Modal.Size = New System.Drawing.Size(21, 21)
        Me.Bt_Modal.TabIndex = 790
        Me.Bt_Modal.TabStop = False
        Me.Bt_Modal.Text = "..."
        Me.Bt_Modal.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Bt_Modal.UseVisualStyleBackColor = True
        '
        'Bt_Area
        '
        Me.Bt_Area.CausesValidation = False
        Me.Bt_Area.Location = New System.Drawing.Point(172, 180)
        Me.Bt_Area.Name = "Bt_Area"
        Me.Bt_Area.Size = New System.Drawing.Size(21, 21)
        Me.Bt_Area.TabIndex = 789
        Me.Bt_Area.TabStop = False
        Me.Bt_Area.Text = "..."
        Me.Bt_Area.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Bt_Area.UseVisualStyleBackColor = True
        '
        'Bt_Per
        '
        Me.Bt_Per.CausesValidation = False
        Me.Bt_Per.Location = New System.Drawing.Point(172, 150)
        Me.Bt_Per.Name = "Bt_Per"
        Me.Bt_Per.Size = New System.Drawing.Size(21, 21)
        Me.Bt_Per.TabIndex = 788
        Me.Bt_Per.TabStop = False
        Me.Bt_Per.Text = "..."
        Me.Bt_Per.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Bt_Per.UseVisualStyleBackColor = True
        '
        'Bt_Sit
        '
        Me.Bt_Sit.CausesValidation = False
        Me.Bt_Sit.Location = New System.Drawing.Point(172, 120)
        Me.Bt_Sit.Name = "Bt_Sit"
        Me.Bt_Sit.Size = New System.Drawing.Size(21, 21)
        Me.Bt_Sit.TabIndex = 787
        Me.Bt_Sit.TabStop = False
        Me.Bt_Sit.Text = "..."
        Me.Bt_Sit.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Bt_Sit.UseVisualStyleBackColor = True
        '
        'Bt_Entidade
        '
        Me.Bt_Entidade.CausesValidation = False
        Me.Bt_Entidade.Location = New System.Drawing.Point(172, 90)
        Me.Bt_Entidade.Name = "Bt_Entidade"
        Me.Bt_Entidade.Size = New System.Drawing.Size(21, 21)
        Me.Bt_Entidade.TabIndex = 786
        Me.Bt_Entidade.TabStop = False
        Me.Bt_Entidade.Text = "..."
        Me.Bt_Entidade.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Bt_Entidade.UseVisualStyleBackColor = True
        '
        'Tb_Obs
        '
        Me.Tb_Obs.Location = New System.Drawing.Point(134, 420)
        Me.Tb_Obs.MaxLength = 100
        Me.Tb_Obs.Name = "Tb_Obs"
        Me.Tb_Obs.Size = New System.Drawing.Size(326, 20)
        Me.Tb_Obs.TabIndex = 785
        '
        'Tb_Custo
        '
        Me.Tb_Custo.Location = New System.Drawing.Point(133, 390)
        Me.Tb_Custo.MaxLength = 10
        Me.Tb_Custo.Name = "Tb_Custo"
        Me.Tb_Custo.Size = New System.Drawing.Size(101, 20)
        Me.Tb_Custo.TabIndex = 784
        Me.Tb_Custo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Tb_Horas
        '
        Me.Tb_Horas.Location = New System.Drawing.Point(133, 360)
        Me.Tb_Horas.MaxLength = 10
        Me.Tb_Horas.Name = "Tb_Horas"
        Me.Tb_Horas.Size = New System.Drawing.Size(101, 20)
        Me.Tb_Horas.TabIndex = 783
        Me.Tb_Horas.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Tb_Nivel
        '
        Me.Tb_Nivel.Location = New System.Drawing.Point(133, 330)
        Me.Tb_Nivel.MaxLength = 2
        Me.Tb_Nivel.Name = "Tb_Nivel"
        Me.Tb_Nivel.Size = New System.Drawing.Size(39, 20)
        Me.Tb_Nivel.TabIndex = 782
        '
        'Tb_Cert
        '
        Me.Tb_Cert.Location = New System.Drawing.Point(133, 300)
        Me.Tb_Cert.MaxLength = 2
        Me.Tb_Cert.Name = "Tb_Cert"
        Me.Tb_Cert.Size = New System.Drawing.Size(39, 20)
        Me.Tb_Cert.TabIndex = 781
        '
        'Tb_Horario
        '
        Me.Tb_Horario.Location = New System.Drawing.Point(133, 270)
        Me.Tb_Horario.MaxLength = 2
        Me.Tb_Horario.Name = "Tb_Horario"
        Me.Tb_Horario.Size = New System.Drawing.Size(39, 20)
        Me.Tb_Horario.TabIndex = 780
        '
        'Tb_Inic
        '
        Me.Tb_Inic.Location = New System.Drawing.Point(133, 240)
        Me.Tb_Inic.MaxLength = 2
        Me.Tb_Inic.Name = "Tb_Inic"
        Me.Tb_Inic.Size = New System.Drawing.Size(39, 20)
        Me.Tb_Inic.TabIndex = 779
        '
        'Tb_Modal
        '
        Me.Tb_Modal.Location = New System.Drawing.Point(133, 210)
        Me.Tb_Modal.MaxLength = 2
        Me.Tb_Modal.Name = "Tb_Modal"
        Me.Tb_Modal.Size = New System.Drawing.Size(39, 20)
        Me.Tb_Modal.TabIndex = 778
        '
        'Tb_Area
        '
        Me.Tb_Area.Location = New System.Drawing.Point(133, 180)
        Me.Tb_Area.MaxLength = 3
        Me.Tb_Area.Name = "Tb_Area"
        Me.Tb_Area.Size = New System.Drawing.Size(39, 20)
        Me.Tb_Area.TabIndex = 777
        '
        'Tb_Per
        '
        Me.Tb_Per.Location = New System.Drawing.Point(133, 150)
        Me.Tb_Per.MaxLength = 2
        Me.Tb_Per.Name = "Tb_Per"
        Me.Tb_Per.Size = New System.Drawing.Size(39, 20)
        Me.Tb_Per.TabIndex = 776
        '
        'Tb_Sit
        '
        Me.Tb_Sit.Location = New System.Drawing.Point(133, 120)
        Me.Tb_Sit.MaxLength = 2
        Me.Tb_Sit.Name = "Tb_Sit"
        Me.Tb_Sit.Size = New System.Drawing.Size(39, 20)
        Me.Tb_Sit.TabIndex = 775
        '
        'Tb_Entidade
        '
        Me.Tb_Entidade.Location = New System.Drawing.Point(133, 90)
        Me.Tb_Entidade.MaxLength = 2
        Me.Tb_Entidade.Name = "Tb_Entidade"
        Me.Tb_Entidade.Size = New System.Drawing.Size(39, 20)
        Me.Tb_Entidade.TabIndex = 774
        '
        'Tb_Hora
        '
        Me.Tb_Hora.Location = New System.Drawing.Point(133, 60)
        Me.Tb_Hora.MaxLength = 5
        Me.Tb_Hora.Name = "Tb_Hora"
        Me.Tb_Hora.Size = New System.Drawing.Size(52, 20)
        Me.Tb_Hora.TabIndex = 773
        '
        'dtp_Data
        '
        Me.dtp_Data.Checked = False
        Me.dtp_Data.CustomFormat = "dd-MM-yyyy"
        Me.dtp_Data.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtp_Data.Location = New System.Drawing.Point(134, 30)
        Me.dtp_Data.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dtp_Data.Name = "dtp_Data"
        Me.dtp_Data.Size = New System.Drawing.Size(100, 20)
        Me.dtp_Data.TabIndex = 770
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(20, 420)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(70, 13)
        Me.Label14.TabIndex = 13
        Me.Label14.Text = "Observações"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(20, 390)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(34, 13)
        Me.Label13.TabIndex = 12
        Me.Label13.Text = "Custo"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(20, 360)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(55, 13)
        Me.Label12.TabIndex = 11
        Me.Label12.Text = "No. Horas"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(20, 330)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(95, 13)
        Me.Label11.TabIndex = 10
        Me.Label11.Text = "Nível Qualificação"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(20, 300)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(100, 13)
        Me.Label10.TabIndex = 9
        Me.Label10.Text = "Certificado/Diploma"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(20, 270)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(41, 13)
        Me.Label9.TabIndex = 8
        Me.Label9.Text = "Horário"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(20, 240)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(49, 13)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "Iniciativa"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(20, 210)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(62, 13)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Modalidade"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(20, 180)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(81, 13)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Área Educação"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(20, 150)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(45, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Período"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(20, 120)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(105, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Situação Frequência"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(20, 90)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(102, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Entidade Formadora"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(20, 60)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(30, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Hora"
        '
        'Bt_Conf
        '
        Me.Bt_Conf.Location = New System.Drawing.Point(871, 537)
        Me.Bt_Conf.Name = "Bt_Conf"
        Me.Bt_Conf.Size = New System.Drawing.Size(75, 23)
        Me.Bt_Conf.TabIndex = 804
        Me.Bt_Conf.Text = "&Confirmar"
        Me.Bt_Conf.UseVisualStyleBackColor = True
        '
        'Bt_sair
        '
        Me.Bt_sair.CausesValidation = False
        Me.Bt_sair.Location = New System.Drawing.Point(93, 537)
        Me.Bt_sair.Name = "Bt_sair"
        Me.Bt_sair.Size = New System.Drawing.Size(75, 23)
        Me.Bt_sair.TabIndex = 840
        Me.Bt_sair.Text = "&Sair"
        Me.Bt_sair.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.bt_Cancelar_Func)
        Me.GroupBox2.Controls.Add(Me.Lb_Cont)
        Me.GroupBox2.Controls.Add(Me.Lb_Qual)
        Me.GroupBox2.Controls.Add(Me.Lb_Cat)
        Me.GroupBox2.Controls.Add(Me.Lb_Secc)
        Me.GroupBox2.Controls.Add(Me.Lb_Dep)
        Me.GroupBox2.Controls.Add(Me.Lb_Estab)
        Me.GroupBox2.Controls.Add(Me.Bt_Cont)
        Me.GroupBox2.Controls.Add(Me.Bt_Qual)
        Me.GroupBox2.Controls.Add(Me.Bt_Cat)
        Me.GroupBox2.Controls.Add(Me.Bt_Secc)
        Me.GroupBox2.Controls.Add(Me.Bt_Dep)
        Me.GroupBox2.Controls.Add(Me.Bt_Estab)
        Me.GroupBox2.Controls.Add(Me.dtp_DataAdmi)
        Me.GroupBox2.Controls.Add(Me.Label23)
        Me.GroupBox2.Controls.Add(Me.Tb_Cont)
        Me.GroupBox2.Controls.Add(Me.Tb_Cat)
        Me.GroupBox2.Controls.Add(Me.Tb_Secc)
        Me.GroupBox2.Controls.Add(Me.Tb_Dep)
        Me.GroupBox2.Controls.Add(Me.Tb_Estab)
        Me.GroupBox2.Controls.Add(Me.Label22)
        Me.GroupBox2.Controls.Add(Me.Tb_Qual)
        Me.GroupBox2.Controls.Add(Me.Label21)
        Me.GroupBox2.Controls.Add(Me.Label20)
        Me.GroupBox2.Controls.Add(Me.Label19)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.Cb_Form)
        Me.GroupBox2.Controls.Add(Me.Bt_Carga)
        Me.GroupBox2.Controls.Add(Me.Bt_Func_2)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.Tb_Func_2)
        Me.GroupBox2.Controls.Add(Me.Bt_Func_1)
        Me.GroupBox2.Controls.Add(Me.Tb_Func_1)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Location = New System.Drawing.Point(503, 20)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(362, 500)
        Me.GroupBox2.TabIndex = 841
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Filtros Funcionários"
        '
        'bt_Cancelar_Func
        '
        Me.bt_Cancelar_Func.Location = New System.Drawing.Point(15, 465)
        Me.bt_Cancelar_Func.Name = "bt_Cancelar_Func"
        Me.bt_Cancelar_Func.Size = New System.Drawing.Size(75, 23)
        Me.bt_Cancelar_Func.TabIndex = 833
        Me.bt_Cancelar_Func.Text = "Ca&ncelar"
        Me.bt_Cancelar_Func.UseVisualStyleBackColor = True
        '
        'Lb_Cont
        '
        Me.Lb_Cont.AutoSize = True
        Me.Lb_Cont.Location = New System.Drawing.Point(197, 270)
        Me.Lb_Cont.Name = "Lb_Cont"
        Me.Lb_Cont.Size = New System.Drawing.Size(102, 13)
        Me.Lb_Cont.TabIndex = 832
        Me.Lb_Cont.Text = "Entidade Formadora"
        '
        'Lb_Qual
        '
        Me.Lb_Qual.AutoSize = True
        Me.Lb_Qual.Location = New System.Drawing.Point(197, 240)
        Me.Lb_Qual.Name = "Lb_Qual"
        Me.Lb_Qual.Size = New System.Drawing.Size(102, 13)
        Me.Lb_Qual.TabIndex = 831
        Me.Lb_Qual.Text = "Entidade Formadora"
        '
        'Lb_Cat
        '
        Me.Lb_Cat.AutoSize = True
        Me.Lb_Cat.Location = New System.Drawing.Point(197, 210)
        Me.Lb_Cat.Name = "Lb_Cat"
        Me.Lb_Cat.Size = New System.Drawing.Size(102, 13)
        Me.Lb_Cat.TabIndex = 830
        Me.Lb_Cat.Text = "Entidade Formadora"
        '
        'Lb_Secc
        '
        Me.Lb_Secc.AutoSize = True
        Me.Lb_Secc.Location = New System.Drawing.Point(197, 180)
        Me.Lb_Secc.Name = "Lb_Secc"
        Me.Lb_Secc.Size = New System.Drawing.Size(102, 13)
        Me.Lb_Secc.TabIndex = 829
        Me.Lb_Secc.Text = "Entidade Formadora"
        '
        'Lb_Dep
        '
        Me.Lb_Dep.AutoSize = True
        Me.Lb_Dep.Location = New System.Drawing.Point(197, 150)
        Me.Lb_Dep.Name = "Lb_Dep"
        Me.Lb_Dep.Size = New System.Drawing.Size(102, 13)
        Me.Lb_Dep.TabIndex = 828
        Me.Lb_Dep.Text = "Entidade Formadora"
        '
        'Lb_Estab
        '
        Me.Lb_Estab.AutoSize = True
        Me.Lb_Estab.Location = New System.Drawing.Point(197, 120)
        Me.Lb_Estab.Name = "Lb_Estab"
        Me.Lb_Estab.Size = New System.Drawing.Size(102, 13)
        Me.Lb_Estab.TabIndex = 827
        Me.Lb_Estab.Text = "Entidade Formadora"
        Me.Lb_Estab.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Bt_Cont
        '
        Me.Bt_Cont.CausesValidation = False
        Me.Bt_Cont.Location = New System.Drawing.Point(170, 270)
        Me.Bt_Cont.Name = "Bt_Cont"
        Me.Bt_Cont.Size = New System.Drawing.Size(21, 21)
        Me.Bt_Cont.TabIndex = 826
        Me.Bt_Cont.TabStop = False
        Me.Bt_Cont.Text = "..."
        Me.Bt_Cont.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Bt_Cont.UseVisualStyleBackColor = True
        '
        'Bt_Qual
        '
        Me.Bt_Qual.CausesValidation = False
        Me.Bt_Qual.Location = New System.Drawing.Point(170, 240)
        Me.Bt_Qual.Name = "Bt_Qual"
        Me.Bt_Qual.Size = New System.Drawing.Size(21, 21)
        Me.Bt_Qual.TabIndex = 825
        Me.Bt_Qual.TabStop = False
        Me.Bt_Qual.Text = "..."
        Me.Bt_Qual.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Bt_Qual.UseVisualStyleBackColor = True
        '
        'Bt_Cat
        '
        Me.Bt_Cat.CausesValidation = False
        Me.Bt_Cat.Location = New System.Drawing.Point(170, 210)
        Me.Bt_Cat.Name = "Bt_Cat"
        Me.Bt_Cat.Size = New System.Drawing.Size(21, 21)
        Me.Bt_Cat.TabIndex = 824
        Me.Bt_Cat.TabStop = False
        Me.Bt_Cat.Text = "..."
        Me.Bt_Cat.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Bt_Cat.UseVisualStyleBackColor = True
        '
        'Bt_Secc
        '
        Me.Bt_Secc.CausesValidation = False
        Me.Bt_Secc.Location = New System.Drawing.Point(170, 180)
        Me.Bt_Secc.Name = "Bt_Secc"
        Me.Bt_Secc.Size = New System.Drawing.Size(21, 21)
        Me.Bt_Secc.TabIndex = 823
        Me.Bt_Secc.TabStop = False
        Me.Bt_Secc.Text = "..."
        Me.Bt_Secc.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Bt_Secc.UseVisualStyleBackColor = True
        '
        'Bt_Dep
        '
        Me.Bt_Dep.CausesValidation = False
        Me.Bt_Dep.Location = New System.Drawing.Point(170, 150)
        Me.Bt_Dep.Name = "Bt_Dep"
        Me.Bt_Dep.Size = New System.Drawing.Size(21, 21)
        Me.Bt_Dep.TabIndex = 822
        Me.Bt_Dep.TabStop = False
        Me.Bt_Dep.Text = "..."
        Me.Bt_Dep.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Bt_Dep.UseVisualStyleBackColor = True
        '
        'Bt_Estab
        '
        Me.Bt_Estab.CausesValidation = False
        Me.Bt_Estab.Location = New System.Drawing.Point(170, 120)
        Me.Bt_Estab.Name = "Bt_Estab"
        Me.Bt_Estab.Size = New System.Drawing.Size(21, 21)
        Me.Bt_Estab.TabIndex = 821
        Me.Bt_Estab.TabStop = False
        Me.Bt_Estab.Text = "..."
        Me.Bt_Estab.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Bt_Estab.UseVisualStyleBackColor = True
        '
        'dtp_DataAdmi
        '
        Me.dtp_DataAdmi.Checked = False
        Me.dtp_DataAdmi.CustomFormat = "dd-MM-yyyy"
        Me.dtp_DataAdmi.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtp_DataAdmi.Location = New System.Drawing.Point(155, 310)
        Me.dtp_DataAdmi.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dtp_DataAdmi.Name = "dtp_DataAdmi"
        Me.dtp_DataAdmi.Size = New System.Drawing.Size(100, 20)
        Me.dtp_DataAdmi.TabIndex = 823
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(12, 310)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(143, 20)
        Me.Label23.TabIndex = 819
        Me.Label23.Text = "com Data de Admissão até"
        '
        'Tb_Cont
        '
        Me.Tb_Cont.Location = New System.Drawing.Point(115, 270)
        Me.Tb_Cont.MaxLength = 4
        Me.Tb_Cont.Name = "Tb_Cont"
        Me.Tb_Cont.Size = New System.Drawing.Size(54, 20)
        Me.Tb_Cont.TabIndex = 821
        '
        'Tb_Cat
        '
        Me.Tb_Cat.Location = New System.Drawing.Point(115, 210)
        Me.Tb_Cat.MaxLength = 5
        Me.Tb_Cat.Name = "Tb_Cat"
        Me.Tb_Cat.Size = New System.Drawing.Size(54, 20)
        Me.Tb_Cat.TabIndex = 817
        '
        'Tb_Secc
        '
        Me.Tb_Secc.Location = New System.Drawing.Point(115, 180)
        Me.Tb_Secc.MaxLength = 10
        Me.Tb_Secc.Name = "Tb_Secc"
        Me.Tb_Secc.Size = New System.Drawing.Size(54, 20)
        Me.Tb_Secc.TabIndex = 816
        '
        'Tb_Dep
        '
        Me.Tb_Dep.Location = New System.Drawing.Point(115, 150)
        Me.Tb_Dep.MaxLength = 10
        Me.Tb_Dep.Name = "Tb_Dep"
        Me.Tb_Dep.Size = New System.Drawing.Size(54, 20)
        Me.Tb_Dep.TabIndex = 815
        '
        'Tb_Estab
        '
        Me.Tb_Estab.Location = New System.Drawing.Point(115, 120)
        Me.Tb_Estab.MaxLength = 4
        Me.Tb_Estab.Name = "Tb_Estab"
        Me.Tb_Estab.Size = New System.Drawing.Size(54, 20)
        Me.Tb_Estab.TabIndex = 814
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(12, 150)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(86, 20)
        Me.Label22.TabIndex = 813
        Me.Label22.Text = "Departamento"
        '
        'Tb_Qual
        '
        Me.Tb_Qual.Location = New System.Drawing.Point(115, 240)
        Me.Tb_Qual.MaxLength = 1
        Me.Tb_Qual.Name = "Tb_Qual"
        Me.Tb_Qual.Size = New System.Drawing.Size(54, 20)
        Me.Tb_Qual.TabIndex = 819
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(12, 270)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(86, 20)
        Me.Label21.TabIndex = 811
        Me.Label21.Text = "Tipo Contrato"
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(12, 240)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(99, 20)
        Me.Label20.TabIndex = 810
        Me.Label20.Text = "Nível Qualificação"
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(12, 210)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(86, 20)
        Me.Label19.TabIndex = 809
        Me.Label19.Text = "Categoria"
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(12, 180)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(86, 20)
        Me.Label18.TabIndex = 808
        Me.Label18.Text = "Secção"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(12, 120)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(86, 20)
        Me.Label17.TabIndex = 807
        Me.Label17.Text = "Estabelecimento"
        '
        'Cb_Form
        '
        Me.Cb_Form.AutoSize = True
        Me.Cb_Form.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Cb_Form.Location = New System.Drawing.Point(12, 30)
        Me.Cb_Form.Name = "Cb_Form"
        Me.Cb_Form.Size = New System.Drawing.Size(143, 17)
        Me.Cb_Form.TabIndex = 806
        Me.Cb_Form.Text = "Sem Formação registada"
        Me.Cb_Form.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Cb_Form.UseVisualStyleBackColor = True
        '
        'Bt_Carga
        '
        Me.Bt_Carga.Location = New System.Drawing.Point(281, 15)
        Me.Bt_Carga.Name = "Bt_Carga"
        Me.Bt_Carga.Size = New System.Drawing.Size(75, 23)
        Me.Bt_Carga.TabIndex = 825
        Me.Bt_Carga.Text = "Ca&rregar"
        Me.Bt_Carga.UseVisualStyleBackColor = True
        '
        'Bt_Func_2
        '
        Me.Bt_Func_2.CausesValidation = False
        Me.Bt_Func_2.Location = New System.Drawing.Point(196, 90)
        Me.Bt_Func_2.Name = "Bt_Func_2"
        Me.Bt_Func_2.Size = New System.Drawing.Size(21, 21)
        Me.Bt_Func_2.TabIndex = 780
        Me.Bt_Func_2.TabStop = False
        Me.Bt_Func_2.Text = "..."
        Me.Bt_Func_2.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Bt_Func_2.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(12, 90)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(79, 20)
        Me.Label16.TabIndex = 779
        Me.Label16.Text = "Ult.Funcionário"
        '
        'Tb_Func_2
        '
        Me.Tb_Func_2.Location = New System.Drawing.Point(115, 90)
        Me.Tb_Func_2.MaxLength = 10
        Me.Tb_Func_2.Name = "Tb_Func_2"
        Me.Tb_Func_2.Size = New System.Drawing.Size(80, 20)
        Me.Tb_Func_2.TabIndex = 808
        '
        'Bt_Func_1
        '
        Me.Bt_Func_1.CausesValidation = False
        Me.Bt_Func_1.Location = New System.Drawing.Point(196, 60)
        Me.Bt_Func_1.Name = "Bt_Func_1"
        Me.Bt_Func_1.Size = New System.Drawing.Size(21, 21)
        Me.Bt_Func_1.TabIndex = 777
        Me.Bt_Func_1.TabStop = False
        Me.Bt_Func_1.Text = "..."
        Me.Bt_Func_1.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Bt_Func_1.UseVisualStyleBackColor = True
        '
        'Tb_Func_1
        '
        Me.Tb_Func_1.Location = New System.Drawing.Point(115, 60)
        Me.Tb_Func_1.MaxLength = 10
        Me.Tb_Func_1.Name = "Tb_Func_1"
        Me.Tb_Func_1.Size = New System.Drawing.Size(80, 20)
        Me.Tb_Func_1.TabIndex = 807
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(12, 60)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(79, 20)
        Me.Label15.TabIndex = 776
        Me.Label15.Text = "1º Funcionário"
        '
        'Grid
        '
        Me.Grid.AlphaBlendSelectionColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.Grid.BackColor = System.Drawing.SystemColors.Control
        Me.Grid.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Grid.Location = New System.Drawing.Point(871, 20)
        Me.Grid.Name = "Grid"
        Me.Grid.ShowCurrentCellBorderBehavior = CType(4, Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder)
        Me.Grid.Size = New System.Drawing.Size(460, 500)
        Me.Grid.TabIndex = 842
        Me.Grid.Text = "GridGroupingControl1"
        Me.Grid.UseRightToLeftCompatibleTextBox = True
        Me.Grid.VersionInfo = "16.4460.0.42"
        Me.Grid.Visible = False
        '
        'Bt_Cancelar_Geral
        '
        Me.Bt_Cancelar_Geral.Location = New System.Drawing.Point(12, 537)
        Me.Bt_Cancelar_Geral.Name = "Bt_Cancelar_Geral"
        Me.Bt_Cancelar_Geral.Size = New System.Drawing.Size(75, 23)
        Me.Bt_Cancelar_Geral.TabIndex = 843
        Me.Bt_Cancelar_Geral.Text = "Ca&ncelar"
        Me.Bt_Cancelar_Geral.UseVisualStyleBackColor = True
        '
        'Bt_Marcar
        '
        Me.Bt_Marcar.Location = New System.Drawing.Point(1256, 537)
        Me.Bt_Marcar.Name = "Bt_Marcar"
        Me.Bt_Marcar.Size = New System.Drawing.Size(75, 23)
        Me.Bt_Marcar.TabIndex = 844
        Me.Bt_Marcar.Text = "&Marcar"
        Me.Bt_Marcar.UseVisualStyleBackColor = True
        '
        'FrmFormar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1339, 572)
        Me.Controls.Add(Me.Bt_Marcar)
        Me.Controls.Add(Me.Bt_Cancelar_Geral)
        Me.Controls.Add(Me.Grid)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Bt_Conf)
        Me.Controls.Add(Me.Bt_sair)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Lb_Versao)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmFormar"
        Me.Text = "Formação"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Lb_Versao As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Tb_Hora As System.Windows.Forms.TextBox
    Friend WithEvents dtp_Data As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Tb_Obs As System.Windows.Forms.TextBox
    Friend WithEvents Tb_Custo As System.Windows.Forms.TextBox
    Friend WithEvents Tb_Horas As System.Windows.Forms.TextBox
    Friend WithEvents Tb_Nivel As System.Windows.Forms.TextBox
    Friend WithEvents Tb_Cert As System.Windows.Forms.TextBox
    Friend WithEvents Tb_Horario As System.Windows.Forms.TextBox
    Friend WithEvents Tb_Inic As System.Windows.Forms.TextBox
    Friend WithEvents Tb_Modal As System.Windows.Forms.TextBox
    Friend WithEvents Tb_Area As System.Windows.Forms.TextBox
    Friend WithEvents Tb_Per As System.Windows.Forms.TextBox
    Friend WithEvents Tb_Sit As System.Windows.Forms.TextBox
    Friend WithEvents Tb_Entidade As System.Windows.Forms.TextBox
    Friend WithEvents Bt_Nivel As System.Windows.Forms.Button
    Friend WithEvents Bt_Cert As System.Windows.Forms.Button
    Friend WithEvents Bt_Horario As System.Windows.Forms.Button
    Friend WithEvents Bt_Inic As System.Windows.Forms.Button
    Friend WithEvents Bt_Modal As System.Windows.Forms.Button
    Friend WithEvents Bt_Area As System.Windows.Forms.Button
    Friend WithEvents Bt_Per As System.Windows.Forms.Button
    Friend WithEvents Bt_Sit As System.Windows.Forms.Button
    Friend WithEvents Bt_Entidade As System.Windows.Forms.Button
    Friend WithEvents Lb_Nivel As System.Windows.Forms.Label
    Friend WithEvents Lb_Cert As System.Windows.Forms.Label
    Friend WithEvents Lb_Horario As System.Windows.Forms.Label
    Friend WithEvents Lb_Inic As System.Windows.Forms.Label
    Friend WithEvents Lb_Modal As System.Windows.Forms.Label
    Friend WithEvents Lb_Area As System.Windows.Forms.Label
    Friend WithEvents Lb_Per As System.Windows.Forms.Label
    Friend WithEvents Lb_Sit As System.Windows.Forms.Label
    Friend WithEvents Lb_Entidade As System.Windows.Forms.Label
    Friend WithEvents bt_cancelar_Form As System.Windows.Forms.Button
    Friend WithEvents Bt_Conf As System.Windows.Forms.Button
    Friend WithEvents Bt_sair As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Bt_Func_2 As System.Windows.Forms.Button
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Tb_Func_2 As System.Windows.Forms.TextBox
    Friend WithEvents Bt_Func_1 As System.Windows.Forms.Button
    Friend WithEvents Tb_Func_1 As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Bt_Carga As System.Windows.Forms.Button
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Tb_Qual As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Cb_Form As System.Windows.Forms.CheckBox
    Friend WithEvents Tb_Cont As System.Windows.Forms.TextBox
    Friend WithEvents Tb_Cat As System.Windows.Forms.TextBox
    Friend WithEvents Tb_Secc As System.Windows.Forms.TextBox
    Friend WithEvents Tb_Dep As System.Windows.Forms.TextBox
    Friend WithEvents Tb_Estab As System.Windows.Forms.TextBox
    Friend WithEvents dtp_DataAdmi As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Bt_Cont As System.Windows.Forms.Button
    Friend WithEvents Bt_Qual As System.Windows.Forms.Button
    Friend WithEvents Bt_Cat As System.Windows.Forms.Button
    Friend WithEvents Bt_Secc As System.Windows.Forms.Button
    Friend WithEvents Bt_Dep As System.Windows.Forms.Button
    Friend WithEvents Bt_Estab As System.Windows.Forms.Button
    Friend WithEvents Lb_Cont As System.Windows.Forms.Label
    Friend WithEvents Lb_Qual As System.Windows.Forms.Label
    Friend WithEvents Lb_Cat As System.Windows.Forms.Label
    Friend WithEvents Lb_Secc As System.Windows.Forms.Label
    Friend WithEvents Lb_Dep As System.Windows.Forms.Label
    Friend WithEvents Lb_Estab As System.Windows.Forms.Label
    Friend WithEvents Grid As Syncfusion.Windows.Forms.Grid.Grouping.GridGroupingControl
    Friend WithEvents bt_Cancelar_Func As System.Windows.Forms.Button
    Friend WithEvents Bt_Cancelar_Geral As System.Windows.Forms.Button
    Friend WithEvents Bt_Marcar As System.Windows.Forms.Button
End Class
