<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lbInputPolys = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lbInputVerts = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnOpen = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lbOutputPolys = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lbOutputVerts = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.nuMinSize = New System.Windows.Forms.NumericUpDown()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.nuMaxIter = New System.Windows.Forms.NumericUpDown()
        Me.btnTesselate = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.OpenDlg = New System.Windows.Forms.OpenFileDialog()
        Me.SaveDlg = New System.Windows.Forms.SaveFileDialog()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.nuMinSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nuMaxIter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lbInputPolys)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.lbInputVerts)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.btnOpen)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(98, 90)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Input"
        '
        'lbInputPolys
        '
        Me.lbInputPolys.AutoSize = True
        Me.lbInputPolys.Location = New System.Drawing.Point(38, 65)
        Me.lbInputPolys.Name = "lbInputPolys"
        Me.lbInputPolys.Size = New System.Drawing.Size(13, 13)
        Me.lbInputPolys.TabIndex = 1
        Me.lbInputPolys.Text = "0"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 65)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(35, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Polys:"
        '
        'lbInputVerts
        '
        Me.lbInputVerts.AutoSize = True
        Me.lbInputVerts.Location = New System.Drawing.Point(38, 49)
        Me.lbInputVerts.Name = "lbInputVerts"
        Me.lbInputVerts.Size = New System.Drawing.Size(13, 13)
        Me.lbInputVerts.TabIndex = 1
        Me.lbInputVerts.Text = "0"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 49)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(34, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Verts:"
        '
        'btnOpen
        '
        Me.btnOpen.Location = New System.Drawing.Point(6, 19)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(75, 23)
        Me.btnOpen.TabIndex = 0
        Me.btnOpen.Text = "Open..."
        Me.btnOpen.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lbOutputPolys)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.lbOutputVerts)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.btnSave)
        Me.GroupBox2.Location = New System.Drawing.Point(116, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(98, 90)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Output"
        '
        'lbOutputPolys
        '
        Me.lbOutputPolys.AutoSize = True
        Me.lbOutputPolys.Location = New System.Drawing.Point(38, 65)
        Me.lbOutputPolys.Name = "lbOutputPolys"
        Me.lbOutputPolys.Size = New System.Drawing.Size(13, 13)
        Me.lbOutputPolys.TabIndex = 1
        Me.lbOutputPolys.Text = "0"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 65)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(35, 13)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "Polys:"
        '
        'lbOutputVerts
        '
        Me.lbOutputVerts.AutoSize = True
        Me.lbOutputVerts.Location = New System.Drawing.Point(38, 49)
        Me.lbOutputVerts.Name = "lbOutputVerts"
        Me.lbOutputVerts.Size = New System.Drawing.Size(13, 13)
        Me.lbOutputVerts.TabIndex = 1
        Me.lbOutputVerts.Text = "0"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 49)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(34, 13)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "Verts:"
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(6, 19)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 0
        Me.btnSave.Text = "Save..."
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 111)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(88, 13)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "Min polygon size:"
        '
        'nuMinSize
        '
        Me.nuMinSize.DecimalPlaces = 6
        Me.nuMinSize.Location = New System.Drawing.Point(12, 127)
        Me.nuMinSize.Maximum = New Decimal(New Integer() {65536, 0, 0, 0})
        Me.nuMinSize.Name = "nuMinSize"
        Me.nuMinSize.Size = New System.Drawing.Size(98, 20)
        Me.nuMinSize.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.nuMinSize, "Polygons whose longest edge is shorter than this value will be ignored.")
        Me.nuMinSize.Value = New Decimal(New Integer() {96, 0, 0, 0})
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(116, 111)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(75, 13)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "Max iterations:"
        '
        'nuMaxIter
        '
        Me.nuMaxIter.Location = New System.Drawing.Point(116, 127)
        Me.nuMaxIter.Maximum = New Decimal(New Integer() {64, 0, 0, 0})
        Me.nuMaxIter.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nuMaxIter.Name = "nuMaxIter"
        Me.nuMaxIter.Size = New System.Drawing.Size(98, 20)
        Me.nuMaxIter.TabIndex = 3
        Me.nuMaxIter.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'btnTesselate
        '
        Me.btnTesselate.Location = New System.Drawing.Point(61, 162)
        Me.btnTesselate.Name = "btnTesselate"
        Me.btnTesselate.Size = New System.Drawing.Size(99, 39)
        Me.btnTesselate.TabIndex = 4
        Me.btnTesselate.Text = "Tesselate"
        Me.btnTesselate.UseVisualStyleBackColor = True
        '
        'OpenDlg
        '
        Me.OpenDlg.Filter = "Wavefront OBJ|*.obj"
        '
        'SaveDlg
        '
        Me.SaveDlg.Filter = "Wavefront OBJ|*.obj"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Gray
        Me.Label3.Location = New System.Drawing.Point(6, 181)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(31, 26)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Selritec" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "2015"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(224, 213)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnTesselate)
        Me.Controls.Add(Me.nuMaxIter)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.nuMinSize)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.Text = "OBJ triangle tesselator"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.nuMinSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nuMaxIter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lbInputPolys As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lbInputVerts As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnOpen As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lbOutputPolys As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lbOutputVerts As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents nuMinSize As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents nuMaxIter As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnTesselate As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents OpenDlg As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveDlg As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Label3 As System.Windows.Forms.Label

End Class
