<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DuplicatesForm
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal d As Boolean)
        Try
            If d AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(d)
        End Try
    End Sub

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim d As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DuplicatesForm))
        Me.DuplicateGrid = New System.Windows.Forms.DataGridView()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.sprnum = New System.Windows.Forms.Label()
        Me.numspr = New System.Windows.Forms.Label()
        Me.nodenotf = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        CType(Me.DuplicateGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DuplicateGrid
        '
        Me.DuplicateGrid.AllowUserToAddRows = False
        Me.DuplicateGrid.AllowUserToDeleteRows = False
        Me.DuplicateGrid.AllowUserToResizeRows = False
        Me.DuplicateGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.DuplicateGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DuplicateGrid.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        Me.DuplicateGrid.ColumnHeadersHeight = 18
        Me.DuplicateGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DuplicateGrid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DuplicateGrid.Location = New System.Drawing.Point(3, 1)
        Me.DuplicateGrid.Name = "dupl"
        Me.DuplicateGrid.RowHeadersVisible = False
        Me.DuplicateGrid.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DuplicateGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DuplicateGrid.Size = New System.Drawing.Size(721, 275)
        Me.DuplicateGrid.TabIndex = 12
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Location = New System.Drawing.Point(649, 310)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 13
        Me.Button1.Text = "Close"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'sprnum
        '
        Me.sprnum.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.sprnum.AutoSize = True
        Me.sprnum.Location = New System.Drawing.Point(13, 319)
        Me.sprnum.Name = "sprnum"
        Me.sprnum.Size = New System.Drawing.Size(95, 13)
        Me.sprnum.TabIndex = 14
        Me.sprnum.Text = "Number of springs:"
        '
        'numspr
        '
        Me.numspr.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.numspr.AutoSize = True
        Me.numspr.Location = New System.Drawing.Point(114, 319)
        Me.numspr.Name = "numspr"
        Me.numspr.Size = New System.Drawing.Size(10, 13)
        Me.numspr.TabIndex = 15
        Me.numspr.Text = "-"
        '
        'nodenotf
        '
        Me.nodenotf.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.nodenotf.AutoSize = True
        Me.nodenotf.Location = New System.Drawing.Point(263, 319)
        Me.nodenotf.Name = "nodenotf"
        Me.nodenotf.Size = New System.Drawing.Size(10, 13)
        Me.nodenotf.TabIndex = 17
        Me.nodenotf.Text = "-"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(162, 319)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(89, 13)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "Not found nodes:"
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button2.Location = New System.Drawing.Point(160, 282)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(113, 23)
        Me.Button2.TabIndex = 18
        Me.Button2.Text = "Delete not found"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button3.Location = New System.Drawing.Point(284, 282)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(113, 23)
        Me.Button3.TabIndex = 19
        Me.Button3.Text = "Delete duplicates"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'DuplicatesForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(727, 344)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.nodenotf)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.numspr)
        Me.Controls.Add(Me.sprnum)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.DuplicateGrid)
        Me.Icon = CType(d.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "duplicates"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Mesh errors"
        CType(Me.DuplicateGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DuplicateGrid As System.Windows.Forms.DataGridView
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents sprnum As System.Windows.Forms.Label
    Friend WithEvents numspr As System.Windows.Forms.Label
    Friend WithEvents nodenotf As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
End Class
