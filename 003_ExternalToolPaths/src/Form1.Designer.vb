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
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.SpringPage = New System.Windows.Forms.TabPage()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.offsetv = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.walls = New System.Windows.Forms.DataGridView()
        Me.Plane = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.X = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Y = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Z = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Length1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Length2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Divisions1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Divisions2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.springs = New System.Windows.Forms.DataGridView()
        Me.decButton = New System.Windows.Forms.Button()
        Me.nodesButton = New System.Windows.Forms.Button()
        Me.checkButton = New System.Windows.Forms.Button()
        Me.TabControl1.SuspendLayout()
        Me.SpringPage.SuspendLayout()
        CType(Me.walls, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.springs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.SpringPage)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(760, 480)
        Me.TabControl1.TabIndex = 0
        '
        'SpringPage
        '
        Me.SpringPage.Controls.Add(Me.checkButton)
        Me.SpringPage.Controls.Add(Me.nodesButton)
        Me.SpringPage.Controls.Add(Me.decButton)
        Me.SpringPage.Controls.Add(Me.springs)
        Me.SpringPage.Controls.Add(Me.Label3)
        Me.SpringPage.Controls.Add(Me.walls)
        Me.SpringPage.Controls.Add(Me.Label2)
        Me.SpringPage.Controls.Add(Me.offsetv)
        Me.SpringPage.Controls.Add(Me.Label1)
        Me.SpringPage.Location = New System.Drawing.Point(4, 22)
        Me.SpringPage.Name = "SpringPage"
        Me.SpringPage.Size = New System.Drawing.Size(752, 454)
        Me.SpringPage.TabIndex = 0
        Me.SpringPage.Text = "Spring"
        Me.SpringPage.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(102, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Node number offset"
        '
        'offsetv
        '
        Me.offsetv.Location = New System.Drawing.Point(114, 6)
        Me.offsetv.Name = "offsetv"
        Me.offsetv.Size = New System.Drawing.Size(60, 20)
        Me.offsetv.TabIndex = 1
        Me.offsetv.Text = "1000"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(33, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Walls"
        '
        'walls
        '
        Me.walls.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.walls.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.walls.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.walls.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Plane, Me.X, Me.Y, Me.Z, Me.Length1, Me.Length2, Me.Divisions1, Me.Divisions2})
        Me.walls.Location = New System.Drawing.Point(6, 52)
        Me.walls.MultiSelect = False
        Me.walls.Name = "walls"
        Me.walls.Size = New System.Drawing.Size(740, 130)
        Me.walls.TabIndex = 3
        '
        'Plane
        '
        Me.Plane.HeaderText = "Plane"
        Me.Plane.Name = "Plane"
        '
        'X
        '
        Me.X.HeaderText = "X"
        Me.X.Name = "X"
        '
        'Y
        '
        Me.Y.HeaderText = "Y"
        Me.Y.Name = "Y"
        '
        'Z
        '
        Me.Z.HeaderText = "Z"
        Me.Z.Name = "Z"
        '
        'Length1
        '
        Me.Length1.HeaderText = "Length1"
        Me.Length1.Name = "Length1"
        '
        'Length2
        '
        Me.Length2.HeaderText = "Length2"
        Me.Length2.Name = "Length2"
        '
        'Divisions1
        '
        Me.Divisions1.HeaderText = "Divisions1"
        Me.Divisions1.Name = "Divisions1"
        '
        'Divisions2
        '
        Me.Divisions2.HeaderText = "Divisions2"
        Me.Divisions2.Name = "Divisions2"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 190)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(42, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Springs"
        '
        'springs
        '
        Me.springs.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.springs.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.springs.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.springs.DefaultCellStyle.DataSourceNullValue = ""
        Me.springs.Location = New System.Drawing.Point(6, 207)
        Me.springs.Name = "springs"
        Me.springs.Size = New System.Drawing.Size(740, 210)
        Me.springs.TabIndex = 5
        '
        'decButton
        '
        Me.decButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.decButton.Location = New System.Drawing.Point(6, 424)
        Me.decButton.Name = "decButton"
        Me.decButton.Size = New System.Drawing.Size(110, 23)
        Me.decButton.TabIndex = 6
        Me.decButton.Text = "Declarations..."
        Me.decButton.UseVisualStyleBackColor = True
        '
        'nodesButton
        '
        Me.nodesButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.nodesButton.Location = New System.Drawing.Point(122, 424)
        Me.nodesButton.Name = "nodesButton"
        Me.nodesButton.Size = New System.Drawing.Size(120, 23)
        Me.nodesButton.TabIndex = 7
        Me.nodesButton.Text = "Additional nodes..."
        Me.nodesButton.UseVisualStyleBackColor = True
        '
        'checkButton
        '
        Me.checkButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.checkButton.Location = New System.Drawing.Point(671, 424)
        Me.checkButton.Name = "checkButton"
        Me.checkButton.Size = New System.Drawing.Size(75, 23)
        Me.checkButton.TabIndex = 8
        Me.checkButton.Text = "Check"
        Me.checkButton.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(760, 480)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Timber wall springs"
        Me.TabControl1.ResumeLayout(False)
        Me.SpringPage.ResumeLayout(False)
        Me.SpringPage.PerformLayout()
        CType(Me.walls, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.springs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents SpringPage As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents offsetv As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents walls As System.Windows.Forms.DataGridView
    Friend WithEvents Plane As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents X As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Y As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Z As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Length1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Length2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Divisions1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Divisions2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents springs As System.Windows.Forms.DataGridView
    Friend WithEvents decButton As System.Windows.Forms.Button
    Friend WithEvents nodesButton As System.Windows.Forms.Button
    Friend WithEvents checkButton As System.Windows.Forms.Button
End Class
