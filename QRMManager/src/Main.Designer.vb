<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class main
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(main))
        Me.btnmkpoints = New System.Windows.Forms.Button()
        Me.listrespoints = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.btnrmvres = New System.Windows.Forms.Button()
        Me.btnrespoints = New System.Windows.Forms.Button()
        Me.progress = New System.Windows.Forms.ProgressBar()
        Me.btnclose = New System.Windows.Forms.Button()
        Me.btnabout = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.timrres = New System.Windows.Forms.Timer(Me.components)
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblauthor = New System.Windows.Forms.Label()
        Me.lblnote = New System.Windows.Forms.Label()
        Me.lnktwc = New System.Windows.Forms.LinkLabel()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnmkpoints
        '
        Me.btnmkpoints.Location = New System.Drawing.Point(12, 228)
        Me.btnmkpoints.Name = "btnmkpoints"
        Me.btnmkpoints.Size = New System.Drawing.Size(60, 39)
        Me.btnmkpoints.TabIndex = 2
        Me.btnmkpoints.Text = "Create"
        Me.btnmkpoints.UseVisualStyleBackColor = True
        '
        'listrespoints
        '
        Me.listrespoints.AllowColumnReorder = True
        Me.listrespoints.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader3, Me.ColumnHeader2, Me.ColumnHeader5})
        Me.listrespoints.FullRowSelect = True
        Me.listrespoints.GridLines = True
        Me.listrespoints.HideSelection = False
        Me.listrespoints.Location = New System.Drawing.Point(-1, 0)
        Me.listrespoints.Name = "listrespoints"
        Me.listrespoints.Size = New System.Drawing.Size(451, 222)
        Me.listrespoints.TabIndex = 3
        Me.listrespoints.UseCompatibleStateImageBehavior = False
        Me.listrespoints.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Sequence"
        Me.ColumnHeader1.Width = 0
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Date and Time"
        Me.ColumnHeader3.Width = 150
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Description"
        Me.ColumnHeader2.Width = 150
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Type of Restore Point"
        Me.ColumnHeader5.Width = 123
        '
        'btnrmvres
        '
        Me.btnrmvres.Location = New System.Drawing.Point(82, 228)
        Me.btnrmvres.Name = "btnrmvres"
        Me.btnrmvres.Size = New System.Drawing.Size(60, 39)
        Me.btnrmvres.TabIndex = 4
        Me.btnrmvres.Text = "Delete"
        Me.btnrmvres.UseVisualStyleBackColor = True
        '
        'btnrespoints
        '
        Me.btnrespoints.Location = New System.Drawing.Point(153, 228)
        Me.btnrespoints.Name = "btnrespoints"
        Me.btnrespoints.Size = New System.Drawing.Size(60, 39)
        Me.btnrespoints.TabIndex = 5
        Me.btnrespoints.Text = "Restore"
        Me.btnrespoints.UseVisualStyleBackColor = True
        '
        'progress
        '
        Me.progress.Location = New System.Drawing.Point(-10, 199)
        Me.progress.Name = "progress"
        Me.progress.Size = New System.Drawing.Size(469, 23)
        Me.progress.TabIndex = 6
        Me.progress.Visible = False
        '
        'btnclose
        '
        Me.btnclose.Location = New System.Drawing.Point(296, 228)
        Me.btnclose.Name = "btnclose"
        Me.btnclose.Size = New System.Drawing.Size(60, 39)
        Me.btnclose.TabIndex = 7
        Me.btnclose.Text = "Close"
        Me.btnclose.UseVisualStyleBackColor = True
        '
        'btnabout
        '
        Me.btnabout.Location = New System.Drawing.Point(225, 228)
        Me.btnabout.Name = "btnabout"
        Me.btnabout.Size = New System.Drawing.Size(60, 39)
        Me.btnabout.TabIndex = 8
        Me.btnabout.Text = "About"
        Me.btnabout.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(861, 285)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 13)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Label1"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = My.Resources.Resources.donatebutton
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox1.Location = New System.Drawing.Point(364, 228)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(70, 39)
        Me.PictureBox1.TabIndex = 10
        Me.PictureBox1.TabStop = False
        '
        'lblauthor
        '
        Me.lblauthor.AutoSize = True
        Me.lblauthor.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblauthor.Location = New System.Drawing.Point(9, 284)
        Me.lblauthor.Name = "lblauthor"
        Me.lblauthor.Size = New System.Drawing.Size(176, 17)
        Me.lblauthor.TabIndex = 11
        Me.lblauthor.Text = "Created by Jane Doe"
        '
        'lblnote
        '
        Me.lblnote.Font = New System.Drawing.Font("Segoe UI Semibold", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblnote.Location = New System.Drawing.Point(9, 314)
        Me.lblnote.Name = "lblnote"
        Me.lblnote.Size = New System.Drawing.Size(441, 26)
        Me.lblnote.TabIndex = 13
        Me.lblnote.Text = "*Donations go to further my projects and are not affiliated with Sample Site" & _
            ""
        '
        'lnktwc
        '
        Me.lnktwc.AutoSize = True
        Me.lnktwc.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnktwc.Location = New System.Drawing.Point(218, 284)
        Me.lnktwc.Name = "lnktwc"
        Me.lnktwc.Size = New System.Drawing.Size(216, 20)
        Me.lnktwc.TabIndex = 14
        Me.lnktwc.TabStop = True
        Me.lnktwc.Text = "Created for Sample Site"
        '
        'main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(446, 335)
        Me.Controls.Add(Me.lnktwc)
        Me.Controls.Add(Me.lblnote)
        Me.Controls.Add(Me.lblauthor)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnabout)
        Me.Controls.Add(Me.btnclose)
        Me.Controls.Add(Me.progress)
        Me.Controls.Add(Me.btnrespoints)
        Me.Controls.Add(Me.btnrmvres)
        Me.Controls.Add(Me.listrespoints)
        Me.Controls.Add(Me.btnmkpoints)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "main"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "QRM Plus Manager"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnmkpoints As System.Windows.Forms.Button
    Friend WithEvents listrespoints As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnrmvres As System.Windows.Forms.Button
    Friend WithEvents btnrespoints As System.Windows.Forms.Button
    Friend WithEvents progress As System.Windows.Forms.ProgressBar
    Friend WithEvents btnclose As System.Windows.Forms.Button
    Friend WithEvents btnabout As System.Windows.Forms.Button
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents timrres As System.Windows.Forms.Timer
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblauthor As System.Windows.Forms.Label
    Friend WithEvents lblnote As System.Windows.Forms.Label
    Friend WithEvents lnktwc As System.Windows.Forms.LinkLabel

End Class
