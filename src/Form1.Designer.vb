<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.Button1 = New System.Windows.Forms.Button()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.lp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.indeks = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.nazwa = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ean = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.jm = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.podatek0 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ilosc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.netto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.vat = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.brutto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.wnetto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.wvat = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.wbrutto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.OpenFileDialog2 = New System.Windows.Forms.OpenFileDialog()
        Me.Button8 = New System.Windows.Forms.Button()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(116, 19)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(82, 23)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "Wczytaj *.epp"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeColumns = False
        Me.DataGridView1.AllowUserToResizeRows = False
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.lp, Me.indeks, Me.nazwa, Me.ean, Me.jm, Me.podatek0, Me.ilosc, Me.netto, Me.vat, Me.brutto, Me.wnetto, Me.wvat, Me.wbrutto})
        Me.DataGridView1.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DataGridView1.Location = New System.Drawing.Point(0, 100)
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.ShowCellErrors = False
        Me.DataGridView1.ShowCellToolTips = False
        Me.DataGridView1.ShowEditingIcon = False
        Me.DataGridView1.ShowRowErrors = False
        Me.DataGridView1.Size = New System.Drawing.Size(703, 191)
        Me.DataGridView1.TabIndex = 2
        '
        'lp
        '
        Me.lp.FillWeight = 30.0!
        Me.lp.HeaderText = "lp"
        Me.lp.Name = "lp"
        Me.lp.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.lp.Width = 30
        '
        'indeks
        '
        Me.indeks.FillWeight = 60.0!
        Me.indeks.HeaderText = "indeks"
        Me.indeks.Name = "indeks"
        Me.indeks.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.indeks.Width = 60
        '
        'nazwa
        '
        Me.nazwa.FillWeight = 250.0!
        Me.nazwa.HeaderText = "nazwa"
        Me.nazwa.Name = "nazwa"
        Me.nazwa.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.nazwa.Width = 250
        '
        'ean
        '
        Me.ean.HeaderText = "ean"
        Me.ean.Name = "ean"
        Me.ean.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'jm
        '
        Me.jm.HeaderText = "jm"
        Me.jm.Name = "jm"
        Me.jm.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'podatek0
        '
        Me.podatek0.HeaderText = "podatek %"
        Me.podatek0.Name = "podatek0"
        Me.podatek0.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'ilosc
        '
        Me.ilosc.HeaderText = "ilosc"
        Me.ilosc.Name = "ilosc"
        Me.ilosc.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'netto
        '
        Me.netto.HeaderText = "netto"
        Me.netto.Name = "netto"
        Me.netto.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'vat
        '
        Me.vat.HeaderText = "vat"
        Me.vat.Name = "vat"
        Me.vat.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'brutto
        '
        Me.brutto.HeaderText = "brutto"
        Me.brutto.Name = "brutto"
        Me.brutto.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'wnetto
        '
        Me.wnetto.HeaderText = "wartosc netto"
        Me.wnetto.Name = "wnetto"
        Me.wnetto.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'wvat
        '
        Me.wvat.HeaderText = "wartosc vat"
        Me.wvat.Name = "wvat"
        Me.wvat.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'wbrutto
        '
        Me.wbrutto.HeaderText = "wartosc brutto"
        Me.wbrutto.Name = "wbrutto"
        Me.wbrutto.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(206, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 377)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(703, 25)
        Me.ToolStrip1.TabIndex = 3
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(300, 22)
        Me.ToolStripLabel1.Text = "Licencja: Firma Handlowa Przykład"
        Me.ToolStripLabel1.ToolTipText = "www.firma-przyklad.example"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(19, 19)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 4
        Me.Button2.Text = "Czyść"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(19, 19)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 23)
        Me.Button3.TabIndex = 5
        Me.Button3.Text = "KC_FIRMA"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(116, 19)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(81, 23)
        Me.Button4.TabIndex = 6
        Me.Button4.Text = "PC-MARKET"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Button8)
        Me.GroupBox1.Controls.Add(Me.Button6)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.Button2)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 293)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(320, 79)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Import"
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(220, 19)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(82, 23)
        Me.Button6.TabIndex = 1
        Me.Button6.Text = "Wczytaj PC"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Button7)
        Me.GroupBox2.Controls.Add(Me.Button4)
        Me.GroupBox2.Controls.Add(Me.Button5)
        Me.GroupBox2.Controls.Add(Me.Button3)
        Me.GroupBox2.Location = New System.Drawing.Point(358, 293)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(320, 79)
        Me.GroupBox2.TabIndex = 8
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Export"
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(220, 48)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(81, 23)
        Me.Button7.TabIndex = 8
        Me.Button7.Text = "PDF"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(220, 19)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(81, 23)
        Me.Button5.TabIndex = 7
        Me.Button5.Text = "EXPEDIENT"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 13)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Nazwa"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(11, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(34, 13)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Adres"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(11, 55)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(25, 13)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "NIP"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(11, 78)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 13)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Nr faktury"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(86, 9)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(40, 13)
        Me.Label51.TabIndex = 13
        Me.Label51.Text = "Nazwa"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(86, 32)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(40, 13)
        Me.Label52.TabIndex = 14
        Me.Label52.Text = "Nazwa"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(86, 55)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(40, 13)
        Me.Label53.TabIndex = 15
        Me.Label53.Text = "Nazwa"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(86, 78)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(40, 13)
        Me.Label54.TabIndex = 16
        Me.Label54.Text = "Nazwa"
        '
        'OpenFileDialog2
        '
        Me.OpenFileDialog2.FileName = "OpenFileDialog2"
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(116, 48)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(82, 23)
        Me.Button8.TabIndex = 5
        Me.Button8.Text = "Konwerter"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(703, 402)
        Me.Controls.Add(Me.Label54)
        Me.Controls.Add(Me.Label53)
        Me.Controls.Add(Me.Label52)
        Me.Controls.Add(Me.Label51)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(719, 441)
        Me.MinimumSize = New System.Drawing.Size(719, 441)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Konwerter faktur elektronicznych"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents indeks As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nazwa As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ean As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents jm As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents podatek0 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ilosc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents netto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents vat As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents brutto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents wnetto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents wvat As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents wbrutto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog2 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Button8 As System.Windows.Forms.Button

End Class
