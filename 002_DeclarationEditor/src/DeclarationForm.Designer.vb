<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DeclarationForm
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
        Me.writebutt = New System.Windows.Forms.Button()
        Me.closeButt = New System.Windows.Forms.Button()
        Me.dectab = New System.Windows.Forms.DataGridView()
        Me.unum = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.elsettext = New System.Windows.Forms.Label()
        Me.elsette = New System.Windows.Forms.TextBox()
        Me.addButt = New System.Windows.Forms.Button()
        Me.delButt = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.propsnum = New System.Windows.Forms.NumericUpDown()
        Me.svarsnum = New System.Windows.Forms.NumericUpDown()
        Me.chos = New System.Windows.Forms.Label()
        Me.sprtype = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.dofs = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.notet = New System.Windows.Forms.TextBox()
        Me.saveButt = New System.Windows.Forms.Button()
        Me.openButt = New System.Windows.Forms.Button()
        Me.opendec = New System.Windows.Forms.OpenFileDialog()
        Me.savedec = New System.Windows.Forms.SaveFileDialog()
        Me.writedec = New System.Windows.Forms.SaveFileDialog()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.planesel = New System.Windows.Forms.ComboBox()
        Me.intpropsnum = New System.Windows.Forms.NumericUpDown()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Unumber = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Elset = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Props = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Svars = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DOFseq = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Note = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IProps = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.dectab, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.propsnum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.svarsnum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.intpropsnum, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'writebutt
        '
        Me.writebutt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.writebutt.Location = New System.Drawing.Point(627, 374)
        Me.writebutt.Name = "writebutt"
        Me.writebutt.Size = New System.Drawing.Size(75, 23)
        Me.writebutt.TabIndex = 0
        Me.writebutt.Text = "Write"
        Me.writebutt.UseVisualStyleBackColor = True
        '
        'closeButt
        '
        Me.closeButt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.closeButt.Location = New System.Drawing.Point(708, 374)
        Me.closeButt.Name = "closeButt"
        Me.closeButt.Size = New System.Drawing.Size(75, 23)
        Me.closeButt.TabIndex = 1
        Me.closeButt.Text = "Close"
        Me.closeButt.UseVisualStyleBackColor = True
        '
        'dectab
        '
        Me.dectab.AllowUserToAddRows = False
        Me.dectab.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dectab.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dectab.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        Me.dectab.ColumnHeadersHeight = 18
        Me.dectab.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dectab.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Unumber, Me.Elset, Me.Props, Me.Svars, Me.DOFseq, Me.Note, Me.IProps})
        Me.dectab.Location = New System.Drawing.Point(258, 1)
        Me.dectab.Name = "dectab"
        Me.dectab.RowHeadersVisible = False
        Me.dectab.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dectab.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dectab.Size = New System.Drawing.Size(525, 366)
        Me.dectab.TabIndex = 12
        '
        'unum
        '
        Me.unum.Location = New System.Drawing.Point(17, 72)
        Me.unum.Name = "unum"
        Me.unum.Size = New System.Drawing.Size(100, 20)
        Me.unum.TabIndex = 13
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 53)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 13)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "U-number"
        '
        'elsettext
        '
        Me.elsettext.AutoSize = True
        Me.elsettext.Location = New System.Drawing.Point(14, 98)
        Me.elsettext.Name = "elsettext"
        Me.elsettext.Size = New System.Drawing.Size(62, 13)
        Me.elsettext.TabIndex = 16
        Me.elsettext.Text = "Global elset"
        '
        'elsette
        '
        Me.elsette.Location = New System.Drawing.Point(15, 116)
        Me.elsette.Name = "elsette"
        Me.elsette.Size = New System.Drawing.Size(100, 20)
        Me.elsette.TabIndex = 15
        '
        'addButt
        '
        Me.addButt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.addButt.Location = New System.Drawing.Point(12, 374)
        Me.addButt.Name = "addButt"
        Me.addButt.Size = New System.Drawing.Size(64, 23)
        Me.addButt.TabIndex = 17
        Me.addButt.Text = "Add"
        Me.addButt.UseVisualStyleBackColor = True
        '
        'delButt
        '
        Me.delButt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.delButt.Location = New System.Drawing.Point(82, 374)
        Me.delButt.Name = "delButt"
        Me.delButt.Size = New System.Drawing.Size(66, 23)
        Me.delButt.TabIndex = 18
        Me.delButt.Text = "Delete"
        Me.delButt.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 142)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(34, 13)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = "Props"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(158, 142)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(34, 13)
        Me.Label3.TabIndex = 22
        Me.Label3.Text = "Svars"
        '
        'propsnum
        '
        Me.propsnum.Location = New System.Drawing.Point(15, 159)
        Me.propsnum.Name = "propsnum"
        Me.propsnum.Size = New System.Drawing.Size(50, 20)
        Me.propsnum.TabIndex = 23
        '
        'svarsnum
        '
        Me.svarsnum.Location = New System.Drawing.Point(161, 158)
        Me.svarsnum.Name = "svarsnum"
        Me.svarsnum.Size = New System.Drawing.Size(50, 20)
        Me.svarsnum.TabIndex = 24
        '
        'chos
        '
        Me.chos.AutoSize = True
        Me.chos.Location = New System.Drawing.Point(12, 9)
        Me.chos.Name = "chos"
        Me.chos.Size = New System.Drawing.Size(109, 13)
        Me.chos.TabIndex = 25
        Me.chos.Text = "Choose a spring type:"
        '
        'sprtype
        '
        Me.sprtype.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.sprtype.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sprtype.FormattingEnabled = True
        Me.sprtype.Items.AddRange(New Object() {"Single screw (1DOF)", "Single hold-down (1DOF)", "Single angle bracket (1DOF)", "Composite screw (3DOF)", "Composite hold-down (3DOF)", "Composite angle bracket (3DOF)", "Diagonal for light-frame (2DOF)", "Lumped contact (3DOF)", "Linear spring (3DOF)"})
        Me.sprtype.Location = New System.Drawing.Point(12, 25)
        Me.sprtype.Name = "sprtype"
        Me.sprtype.Size = New System.Drawing.Size(240, 21)
        Me.sprtype.TabIndex = 26
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 183)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(34, 13)
        Me.Label4.TabIndex = 28
        Me.Label4.Text = "DOFs"
        '
        'dofs
        '
        Me.dofs.Location = New System.Drawing.Point(15, 200)
        Me.dofs.Name = "dofs"
        Me.dofs.Size = New System.Drawing.Size(96, 20)
        Me.dofs.TabIndex = 27
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 225)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 13)
        Me.Label5.TabIndex = 30
        Me.Label5.Text = "Description"
        '
        'notet
        '
        Me.notet.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.notet.Location = New System.Drawing.Point(15, 243)
        Me.notet.Name = "notet"
        Me.notet.Size = New System.Drawing.Size(237, 19)
        Me.notet.TabIndex = 29
        '
        'saveButt
        '
        Me.saveButt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.saveButt.Location = New System.Drawing.Point(530, 374)
        Me.saveButt.Name = "saveButt"
        Me.saveButt.Size = New System.Drawing.Size(75, 23)
        Me.saveButt.TabIndex = 31
        Me.saveButt.Text = "Save..."
        Me.saveButt.UseVisualStyleBackColor = True
        '
        'openButt
        '
        Me.openButt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.openButt.Location = New System.Drawing.Point(449, 374)
        Me.openButt.Name = "openButt"
        Me.openButt.Size = New System.Drawing.Size(75, 23)
        Me.openButt.TabIndex = 32
        Me.openButt.Text = "Open..."
        Me.openButt.UseVisualStyleBackColor = True
        '
        'opendec
        '
        Me.opendec.Filter = "DEC File|*.dec"
        Me.opendec.Title = "Open declarations file"
        '
        'savedec
        '
        Me.savedec.DefaultExt = "dec"
        Me.savedec.Filter = "DEC File|*.dec"
        Me.savedec.Title = "Save declarations file"
        '
        'writedec
        '
        Me.writedec.DefaultExt = "inp"
        Me.writedec.Title = "Write declarations file"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(138, 184)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(54, 13)
        Me.Label6.TabIndex = 33
        Me.Label6.Text = "Directions"
        '
        'planesel
        '
        Me.planesel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.planesel.FormattingEnabled = True
        Me.planesel.Items.AddRange(New Object() {"X", "Y", "Z", "RX", "RY", "RZ", "XZ", "YZ", "XY"})
        Me.planesel.Location = New System.Drawing.Point(141, 200)
        Me.planesel.Name = "planesel"
        Me.planesel.Size = New System.Drawing.Size(89, 21)
        Me.planesel.TabIndex = 34
        '
        'intpropsnum
        '
        Me.intpropsnum.Location = New System.Drawing.Point(90, 158)
        Me.intpropsnum.Name = "intpropsnum"
        Me.intpropsnum.Size = New System.Drawing.Size(50, 20)
        Me.intpropsnum.TabIndex = 36
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(87, 142)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(46, 13)
        Me.Label7.TabIndex = 35
        Me.Label7.Text = "IntProps"
        '
        'Unumber
        '
        Me.Unumber.FillWeight = 132.3699!
        Me.Unumber.HeaderText = "U-number"
        Me.Unumber.Name = "Unumber"
        '
        'Elset
        '
        Me.Elset.FillWeight = 79.70727!
        Me.Elset.HeaderText = "Elset"
        Me.Elset.Name = "Elset"
        '
        'Props
        '
        Me.Props.FillWeight = 80.04388!
        Me.Props.HeaderText = "Props"
        Me.Props.Name = "Props"
        '
        'Svars
        '
        Me.Svars.FillWeight = 77.83348!
        Me.Svars.HeaderText = "Svars"
        Me.Svars.Name = "Svars"
        '
        'DOFseq
        '
        Me.DOFseq.FillWeight = 80.44096!
        Me.DOFseq.HeaderText = "DOFseq"
        Me.DOFseq.Name = "DOFseq"
        '
        'Note
        '
        Me.Note.FillWeight = 153.1957!
        Me.Note.HeaderText = "Note"
        Me.Note.Name = "Note"
        '
        'IProps
        '
        Me.IProps.FillWeight = 20.0!
        Me.IProps.HeaderText = "IProps"
        Me.IProps.Name = "IProps"
        '
        'declaration
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(785, 400)
        Me.Controls.Add(Me.intpropsnum)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.planesel)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.openButt)
        Me.Controls.Add(Me.saveButt)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.notet)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.dofs)
        Me.Controls.Add(Me.sprtype)
        Me.Controls.Add(Me.chos)
        Me.Controls.Add(Me.svarsnum)
        Me.Controls.Add(Me.propsnum)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.delButt)
        Me.Controls.Add(Me.addButt)
        Me.Controls.Add(Me.elsettext)
        Me.Controls.Add(Me.elsette)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.unum)
        Me.Controls.Add(Me.dectab)
        Me.Controls.Add(Me.closeButt)
        Me.Controls.Add(Me.writebutt)
        Me.Name = "declaration"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Springs declarations"
        CType(Me.dectab, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.propsnum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.svarsnum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.intpropsnum, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents writebutt As System.Windows.Forms.Button
    Friend WithEvents closeButt As System.Windows.Forms.Button
    Friend WithEvents dectab As System.Windows.Forms.DataGridView
    Friend WithEvents unum As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents elsettext As System.Windows.Forms.Label
    Friend WithEvents elsette As System.Windows.Forms.TextBox
    Friend WithEvents addButt As System.Windows.Forms.Button
    Friend WithEvents delButt As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents propsnum As System.Windows.Forms.NumericUpDown
    Friend WithEvents svarsnum As System.Windows.Forms.NumericUpDown
    Friend WithEvents chos As System.Windows.Forms.Label
    Friend WithEvents sprtype As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents dofs As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents notet As System.Windows.Forms.TextBox
    Friend WithEvents saveButt As System.Windows.Forms.Button
    Friend WithEvents openButt As System.Windows.Forms.Button
    Friend WithEvents opendec As System.Windows.Forms.OpenFileDialog
    Friend WithEvents savedec As System.Windows.Forms.SaveFileDialog
    Friend WithEvents writedec As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents planesel As System.Windows.Forms.ComboBox
    Friend WithEvents intpropsnum As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Unumber As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Elset As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Props As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Svars As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DOFseq As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Note As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IProps As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
