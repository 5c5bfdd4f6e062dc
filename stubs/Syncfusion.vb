' Stand-in for Syncfusion's Windows Forms grouping grid, which cannot be had here: only the members
' that Formação calls. A Windows Forms DataGridView draws and edits the rows; the filter bar is a
' row of text boxes above it.
Imports System.ComponentModel
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports Syncfusion.Grouping
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Grid

Namespace Syncfusion.Windows.Forms
    Public Interface ILocalizationProvider
        Function GetLocalizedString(culture As CultureInfo, name As String, control As Object) As String
    End Interface

    ''' <summary>Where the program puts the provider of the grid's own texts.</summary>
    Public NotInheritable Class LocalizationProvider
        Public Shared Property Provider As ILocalizationProvider
    End Class
End Namespace

Namespace Syncfusion.Grouping
    ''' <summary>One bound row of the grid.</summary>
    Public Class Record
        Private ReadOnly Linha As DataRow

        Friend Sub New(linha As DataRow)
            Me.Linha = linha
        End Sub

        Public Function GetValue(nome As String) As Object
            Return Linha(nome)
        End Function

        Public Sub SetValue(nome As String, valor As Object)
            Linha(nome) = valor
        End Sub
    End Class

    Public Enum EngineOptimizations
        None
    End Enum
End Namespace

Namespace Syncfusion.GridHelperClasses
    ''' <summary>Lets the grid's filter bar narrow the records as one types.</summary>
    Public Class GridDynamicFilter
        Public Sub WireGrid(grid As Syncfusion.Windows.Forms.Grid.Grouping.GridGroupingControl)
            grid.FiltroLigado = True
            grid.MontaBarra()
        End Sub
    End Class
End Namespace

Namespace Syncfusion.Windows.Forms.Grid
    Public Enum GridVisualStyles
        SystemTheme
    End Enum
    Public Enum GridShowCurrentCellBorder
        AlwaysVisible
    End Enum
    Public Enum GridListBoxSelectionColorOptions
        None
    End Enum
    <Flags> Public Enum GridSelectionFlags
        None
    End Enum
    Public Enum GridHorizontalAlignment
        Left
        Right
        Center
    End Enum
    Public Enum GridVerticalAlignment
        Top
        Middle
        Bottom
    End Enum

    Public NotInheritable Class GridCellTypeName
        Public Const CheckBox As String = "CheckBox"
    End Class

    Public Class GridFontInfo
        Public ReadOnly Property Font As Font
        Public Sub New(font As Font)
            Me.Font = font
        End Sub
    End Class
End Namespace

Namespace Syncfusion.Windows.Forms.Grid.Grouping
    Public Class GridGroupingControl
        Inherits Control
        Implements ISupportInitialize

        ''' <summary>
        ''' New grids start without the new-row and delete options in this stub, while Syncfusion's
        ''' grid allows adding and removing records until AllowNew or AllowRemove is turned off.
        ''' </summary>
        Friend ReadOnly Grade As New DataGridView With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False, .RowHeadersVisible = False, .AutoGenerateColumns = False}
        Friend ReadOnly Barra As New Panel With {.Dock = DockStyle.Top, .Height = 22, .Visible = False}
        Friend FiltroLigado As Boolean
        ' Filter text by column name; it outlives a new DataSource until RecordFilters.Clear().
        Friend ReadOnly Filtros As New Dictionary(Of String, String)
        Private Vista As DataView

        ''' <summary>
        ''' These settings are only stored and nothing in this stub reads them, whereas in
        ''' Syncfusion they change the selection colour, the current-cell border, the text box, the
        ''' theme and the sizing.
        ''' </summary>
        Public Property AlphaBlendSelectionColor As Color
        Public Property ShowCurrentCellBorderBehavior As GridShowCurrentCellBorder
        Public Property UseRightToLeftCompatibleTextBox As Boolean
        Public Property VersionInfo As String
        Public Property GridVisualStyles As GridVisualStyles
        Public Property EnableAutoSize As Boolean
        Public Property AllowedOptimizations As EngineOptimizations
        Public ReadOnly Property Table As GridTable
        Public ReadOnly Property TableOptions As GridTableOptionsStyleInfo
        Public ReadOnly Property TableModel As New GridTableModel
        Public ReadOnly Property TopLevelGroupOptions As GridGroupOptionsStyleInfo
        Public ReadOnly Property TableDescriptor As GridTableDescriptor

        Public Sub New()
            Table = New GridTable(Me)
            TableOptions = New GridTableOptionsStyleInfo(Grade)
            TopLevelGroupOptions = New GridGroupOptionsStyleInfo(Me)
            TableDescriptor = New GridTableDescriptor(Me)
            ' Focus goes to the grid or the filter bar inside, not to this frame.
            SetStyle(ControlStyles.Selectable, False)
            Controls.Add(Grade)
            Controls.Add(Barra)
            AddHandler Grade.ColumnAdded, Sub(s, e) e.Column.SortMode = If(TableOptions.AllowSortColumns, DataGridViewColumnSortMode.Automatic, DataGridViewColumnSortMode.NotSortable)
            ' A tick by hand reaches the bound row at once.
            AddHandler Grade.CellContentClick, Sub() Grade.EndEdit()
            AddHandler Grade.ColumnWidthChanged, Sub() MontaBarra()
            AddHandler Grade.Scroll, Sub() MontaBarra()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Public Property BorderStyle As BorderStyle
            Get
                Return Grade.BorderStyle
            End Get
            Set(value As BorderStyle)
                Grade.BorderStyle = value
            End Set
        End Property

        Public Property DataSource As Object
            Get
                Return Vista?.Table
            End Get
            Set(value As Object)
                Vista = New DataView(CType(value, DataTable))
                ' The columns are made here, once a table, so that what is set on them stays.
                Grade.Columns.Clear()
                For Each dc As DataColumn In Vista.Table.Columns
                    Dim c As DataGridViewColumn = If(dc.DataType Is GetType(Boolean), New DataGridViewCheckBoxColumn, New DataGridViewTextBoxColumn)
                    c.Name = dc.ColumnName
                    c.DataPropertyName = dc.ColumnName
                    c.HeaderText = dc.ColumnName
                    Grade.Columns.Add(c)
                Next
                Grade.DataSource = Vista
                Filtra()
                MontaBarra()
            End Set
        End Property

        ''' <summary>Shows one filter box above each column whose AllowFilter is on.</summary>
        Friend Sub MontaBarra()
            Barra.Visible = FiltroLigado AndAlso TopLevelGroupOptions.ShowFilterBar
            Dim x = -Grade.HorizontalScrollingOffset
            For Each c As DataGridViewColumn In Grade.Columns
                Dim caixa = Barra.Controls(c.Name)
                If CType(c.Tag, GridColumnDescriptor)?.AllowFilter Then
                    If caixa Is Nothing Then caixa = NovaCaixa(c.Name)
                    caixa.SetBounds(x, 0, c.Width, Barra.Height)
                ElseIf caixa IsNot Nothing Then
                    Barra.Controls.Remove(caixa)
                End If
                x += c.Width
            Next
        End Sub

        Private Function NovaCaixa(nome As String) As TextBox
            Dim caixa As New TextBox With {.Name = nome}
            Dim vazio As String = LocalizationProvider.Provider?.GetLocalizedString(CultureInfo.CurrentUICulture, "FilterBarAll", Me)
            Dim dica As New Label With {.Text = If(String.IsNullOrEmpty(vazio), "(All)", vazio), .ForeColor = SystemColors.GrayText, .Dock = DockStyle.Fill}
            caixa.Controls.Add(dica)
            AddHandler dica.Click, Sub() caixa.Focus()
            AddHandler caixa.TextChanged, Sub()
                                              dica.Visible = caixa.Text = ""
                                              Filtros(nome) = caixa.Text
                                              Filtra()
                                          End Sub
            caixa.Text = If(Filtros.ContainsKey(nome), Filtros(nome), "")
            Barra.Controls.Add(caixa)
            Return caixa
        End Function

        ''' <summary>Keeps the rows holding each filter's text in their column.</summary>
        Friend Sub Filtra()
            If Vista Is Nothing Then Return
            Vista.RowFilter = String.Join(" AND ", From f In Filtros Where f.Value <> "" AndAlso Vista.Table.Columns.Contains(f.Key)
                                                   Select String.Format("Convert([{0}], 'System.String') LIKE '*{1}*'", f.Key, Regex.Replace(f.Value, "[\[\]*%]", "[$0]").Replace("'", "''")))
        End Sub
    End Class

    Public Class GridTable
        Private ReadOnly Grelha As GridGroupingControl
        Public ReadOnly Property Appearance As GridTableCellAppearance

        Friend Sub New(grelha As GridGroupingControl)
            Me.Grelha = grelha
            Appearance = New GridTableCellAppearance(grelha.Grade.DefaultCellStyle)
        End Sub

        Public Property DefaultRecordRowHeight As Integer
            Get
                Return Grelha.Grade.RowTemplate.Height
            End Get
            Set(value As Integer)
                ' RowTemplate only shapes rows made after the change, so a height set after
                ' DataSource leaves the rows already shown as they were; Syncfusion applies the
                ' default to every record row.
                Grelha.Grade.RowTemplate.Height = value
            End Set
        End Property

        Public Property DefaultColumnHeaderRowHeight As Integer
            Get
                Return Grelha.Grade.ColumnHeadersHeight
            End Get
            Set(value As Integer)
                Grelha.Grade.ColumnHeadersHeight = value
            End Set
        End Property

        ''' <summary>The records that pass the filter bar, in the order shown.</summary>
        Public ReadOnly Property Records As List(Of Record)
            Get
                Return (From r As DataGridViewRow In Grelha.Grade.Rows Select New Record(CType(r.DataBoundItem, DataRowView).Row)).ToList()
            End Get
        End Property
    End Class

    Public Class GridTableCellAppearance
        Public ReadOnly Property AnyRecordFieldCell As GridTableCellStyleInfo
        Friend Sub New(estilo As DataGridViewCellStyle)
            AnyRecordFieldCell = New GridTableCellStyleInfo(estilo)
        End Sub
    End Class

    Public Class GridTableCellStyleInfo
        Private ReadOnly Estilo As DataGridViewCellStyle
        ' Boolean columns already show check boxes, and the value is the bound column's own.
        Public Property CellType As String
        Public Property ValueMember As String

        Friend Sub New(estilo As DataGridViewCellStyle)
            Me.Estilo = estilo
        End Sub

        Public WriteOnly Property Font As GridFontInfo
            Set(value As GridFontInfo)
                Estilo.Font = value.Font
            End Set
        End Property

        ' DataGridViewContentAlignment holds one bit a place: left, centre, right, then a gap, for
        ' each of top, middle and bottom.
        Private Function Posicao() As Integer
            Return If(Estilo.Alignment = DataGridViewContentAlignment.NotSet, 4, CInt(Math.Log(Estilo.Alignment, 2)))
        End Function

        Private Sub Alinha(horizontal As Integer, vertical As Integer)
            Estilo.Alignment = CType(1 << (horizontal + 4 * vertical), DataGridViewContentAlignment)
        End Sub

        Public WriteOnly Property HorizontalAlignment As GridHorizontalAlignment
            Set(value As GridHorizontalAlignment)
                Alinha({0, 2, 1}(value), Posicao() \ 4)
            End Set
        End Property

        Public WriteOnly Property VerticalAlignment As GridVerticalAlignment
            Set(value As GridVerticalAlignment)
                Alinha(Posicao() Mod 4, value)
            End Set
        End Property
    End Class

    Public Class GridTableOptionsStyleInfo
        Private ReadOnly Grade As DataGridView
        Public Property AllowSortColumns As Boolean = True
        ''' <summary>
        ''' Both selection settings are only stored here; Syncfusion uses them for the colour of
        ''' selected rows and for which cell ranges a user may select.
        ''' </summary>
        Public Property ListBoxSelectionColorOptions As GridListBoxSelectionColorOptions
        Public Property AllowSelection As GridSelectionFlags

        Friend Sub New(grade As DataGridView)
            Me.Grade = grade
        End Sub

        Public Property ListBoxSelectionMode As SelectionMode
            Get
                Return If(Grade.MultiSelect, SelectionMode.MultiExtended, SelectionMode.One)
            End Get
            Set(value As SelectionMode)
                ' Any mode above One turns on multi-select, and None is treated as One, so a row
                ' can still be selected, whereas in Syncfusion None leaves no row selectable; the
                ' getter never returns None.
                Grade.MultiSelect = value > SelectionMode.One
            End Set
        End Property
    End Class

    Public Class GridTableModel
        Public ReadOnly Property Options As New GridModelOptions
    End Class

    Public Class GridModelOptions
        ''' <summary>
        ''' Only stored here; Syncfusion blends this colour over selected cells.
        ''' </summary>
        Public Property AlphaBlendSelectionColor As Color
    End Class

    Public Class GridGroupOptionsStyleInfo
        Private ReadOnly Grelha As GridGroupingControl
        Private Mostra As Boolean
        ''' <summary>
        ''' ShowCaption is only stored and no caption bar is ever drawn, whereas Syncfusion shows a
        ''' caption above the records by default.
        ''' </summary>
        Public Property ShowCaption As Boolean

        Friend Sub New(grelha As GridGroupingControl)
            Me.Grelha = grelha
        End Sub

        Public Property ShowFilterBar As Boolean
            Get
                Return Mostra
            End Get
            Set(value As Boolean)
                Mostra = value
                Grelha.MontaBarra()
            End Set
        End Property
    End Class

    Public Class GridTableDescriptor
        Private ReadOnly Grelha As GridGroupingControl
        Public ReadOnly Property RecordFilters As RecordFilterDescriptorCollection
        Public ReadOnly Property Columns As GridColumnDescriptorCollection

        Friend Sub New(grelha As GridGroupingControl)
            Me.Grelha = grelha
            RecordFilters = New RecordFilterDescriptorCollection(grelha)
            Columns = New GridColumnDescriptorCollection(grelha.Grade)
        End Sub

        Public Property AllowEdit As Boolean
            Get
                Return Not Grelha.Grade.ReadOnly
            End Get
            Set(value As Boolean)
                Grelha.Grade.ReadOnly = Not value
            End Set
        End Property

        Public Property AllowNew As Boolean
            Get
                Return Grelha.Grade.AllowUserToAddRows
            End Get
            Set(value As Boolean)
                Grelha.Grade.AllowUserToAddRows = value
            End Set
        End Property

        Public Property AllowRemove As Boolean
            Get
                Return Grelha.Grade.AllowUserToDeleteRows
            End Get
            Set(value As Boolean)
                Grelha.Grade.AllowUserToDeleteRows = value
            End Set
        End Property
    End Class

    Public Class RecordFilterDescriptorCollection
        Private ReadOnly Grelha As GridGroupingControl

        Friend Sub New(grelha As GridGroupingControl)
            Me.Grelha = grelha
        End Sub

        ''' <summary>Drops every filter of the filter bar.</summary>
        Public Sub Clear()
            Grelha.Filtros.Clear()
            For Each caixa As Control In Grelha.Barra.Controls
                caixa.Text = ""
            Next
            Grelha.Filtra()
        End Sub
    End Class

    Public Class GridColumnDescriptorCollection
        Private ReadOnly Grade As DataGridView

        Friend Sub New(grade As DataGridView)
            Me.Grade = grade
        End Sub

        Default Public ReadOnly Property Item(nome As String) As GridColumnDescriptor
            Get
                Return Descritor(Grade.Columns(nome))
            End Get
        End Property

        Default Public ReadOnly Property Item(indice As Integer) As GridColumnDescriptor
            Get
                Return Descritor(Grade.Columns(indice))
            End Get
        End Property

        Public Function GetEnumerator() As GridColumnDescriptorCollectionEnumerator
            Return New GridColumnDescriptorCollectionEnumerator(Grade.Columns.Cast(Of DataGridViewColumn).Select(AddressOf Descritor).ToList())
        End Function

        ' A column keeps its descriptor in its Tag, so settings made through it stay with it.
        Private Shared Function Descritor(c As DataGridViewColumn) As GridColumnDescriptor
            If c.Tag Is Nothing Then c.Tag = New GridColumnDescriptor(c)
            Return CType(c.Tag, GridColumnDescriptor)
        End Function
    End Class

    Public Class GridColumnDescriptorCollectionEnumerator
        Private ReadOnly Lista As List(Of GridColumnDescriptor)
        Private Indice As Integer = -1

        Friend Sub New(lista As List(Of GridColumnDescriptor))
            Me.Lista = lista
        End Sub

        Public Function MoveNext() As Boolean
            Indice += 1
            Return Indice < Lista.Count
        End Function

        Public ReadOnly Property Current As GridColumnDescriptor
            Get
                Return Lista(Indice)
            End Get
        End Property
    End Class

    Public Class GridColumnDescriptor
        Private ReadOnly Coluna As DataGridViewColumn
        Private Filtra As Boolean
        Public ReadOnly Property FilterRowOptions As New GridFilterRowOptions
        Public ReadOnly Property Appearance As GridTableCellAppearance

        Friend Sub New(coluna As DataGridViewColumn)
            Me.Coluna = coluna
            Appearance = New GridTableCellAppearance(coluna.DefaultCellStyle)
        End Sub

        Public Property Width As Integer
            Get
                Return Coluna.Width
            End Get
            Set(value As Integer)
                Coluna.Width = value
            End Set
        End Property

        Public Property HeaderText As String
            Get
                Return Coluna.HeaderText
            End Get
            Set(value As String)
                Coluna.HeaderText = value
            End Set
        End Property

        Public Property [ReadOnly] As Boolean
            Get
                Return Coluna.ReadOnly
            End Get
            Set(value As Boolean)
                Coluna.ReadOnly = value
            End Set
        End Property

        Public Property AllowFilter As Boolean
            Get
                Return Filtra
            End Get
            Set(value As Boolean)
                Filtra = value
                CType(Coluna.DataGridView.Parent, GridGroupingControl).MontaBarra()
            End Set
        End Property
    End Class

    Public Class GridFilterRowOptions
        ''' <summary>
        ''' Only stored; this stub's filter bar has text boxes alone, whereas Syncfusion adds a
        ''' custom-filter choice to the bar's list when this is on.
        ''' </summary>
        Public Property AllowCustomFilter As Boolean
    End Class
End Namespace
