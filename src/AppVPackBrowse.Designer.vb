<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AppVPackBrowse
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AppVPackBrowse))
        Me.ListView_PackageFiles = New System.Windows.Forms.ListView
        Me.FName = New System.Windows.Forms.ColumnHeader
        Me.XName = New System.Windows.Forms.ColumnHeader
        Me.FFileSize = New System.Windows.Forms.ColumnHeader
        Me.CFileSize = New System.Windows.Forms.ColumnHeader
        Me.FCRC = New System.Windows.Forms.ColumnHeader
        Me.FOffSet = New System.Windows.Forms.ColumnHeader
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.TextBox_SourceFile = New System.Windows.Forms.TextBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Label_enumtime = New System.Windows.Forms.Label
        Me.Button3 = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label_extracttime = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.ContextMenuStrip_RClick = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ExtractFilesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label_totfiles = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label_packsize = New System.Windows.Forms.Label
        Me.Label_packsizeKB = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label_packsizeMB = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.CheckBox_Throttle = New System.Windows.Forms.CheckBox
        Me.ContextMenuStrip_RClick.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ListView_PackageFiles
        '
        Me.ListView_PackageFiles.BackColor = System.Drawing.SystemColors.Control
        Me.ListView_PackageFiles.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.FName, Me.XName, Me.FFileSize, Me.CFileSize, Me.FCRC, Me.FOffSet})
        Me.ListView_PackageFiles.FullRowSelect = True
        Me.ListView_PackageFiles.Location = New System.Drawing.Point(12, 64)
        Me.ListView_PackageFiles.Name = "ListView_PackageFiles"
        Me.ListView_PackageFiles.Size = New System.Drawing.Size(960, 465)
        Me.ListView_PackageFiles.SmallImageList = Me.ImageList1
        Me.ListView_PackageFiles.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.ListView_PackageFiles.TabIndex = 3
        Me.ListView_PackageFiles.UseCompatibleStateImageBehavior = False
        Me.ListView_PackageFiles.View = System.Windows.Forms.View.Details
        '
        'FName
        '
        Me.FName.Text = "Name"
        Me.FName.Width = 150
        '
        'XName
        '
        Me.XName.Text = "Extract File"
        Me.XName.Width = 400
        '
        'FFileSize
        '
        Me.FFileSize.Text = "Size"
        Me.FFileSize.Width = 100
        '
        'CFileSize
        '
        Me.CFileSize.Text = "Compressed Size"
        Me.CFileSize.Width = 100
        '
        'FCRC
        '
        Me.FCRC.Text = "CRC"
        Me.FCRC.Width = 100
        '
        'FOffSet
        '
        Me.FOffSet.Text = "OffSet"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "any.ico")
        Me.ImageList1.Images.SetKeyName(1, "dll.ico")
        Me.ImageList1.Images.SetKeyName(2, "exe.ico")
        Me.ImageList1.Images.SetKeyName(3, "rtf.ico")
        Me.ImageList1.Images.SetKeyName(4, "txt.ico")
        Me.ImageList1.Images.SetKeyName(5, "wav.ico")
        Me.ImageList1.Images.SetKeyName(6, "web.ico")
        Me.ImageList1.Images.SetKeyName(7, "xml.ico")
        Me.ImageList1.Images.SetKeyName(8, "fon.ico")
        Me.ImageList1.Images.SetKeyName(9, "bmp.ico")
        Me.ImageList1.Images.SetKeyName(10, "folder.ico")
        Me.ImageList1.Images.SetKeyName(11, "Search.ico")
        Me.ImageList1.Images.SetKeyName(12, "connect.ico")
        Me.ImageList1.Images.SetKeyName(13, "extract.ico")
        Me.ImageList1.Images.SetKeyName(14, "openf.ico")
        Me.ImageList1.Images.SetKeyName(15, "any.ico")
        Me.ImageList1.Images.SetKeyName(16, "msi.ico")
        Me.ImageList1.Images.SetKeyName(17, "printer.ico")
        Me.ImageList1.Images.SetKeyName(18, "cert.ico")
        Me.ImageList1.Images.SetKeyName(19, "dat.ico")
        Me.ImageList1.Images.SetKeyName(20, "help.ico")
        '
        'TextBox_SourceFile
        '
        Me.TextBox_SourceFile.Location = New System.Drawing.Point(12, 32)
        Me.TextBox_SourceFile.Name = "TextBox_SourceFile"
        Me.TextBox_SourceFile.Size = New System.Drawing.Size(555, 20)
        Me.TextBox_SourceFile.TabIndex = 0
        '
        'Button1
        '
        Me.Button1.ImageIndex = 14
        Me.Button1.ImageList = Me.ImageList1
        Me.Button1.Location = New System.Drawing.Point(571, 32)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(20, 20)
        Me.Button1.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.Button1, "Open App-V Package file")
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.ImageIndex = 12
        Me.Button2.ImageList = Me.ImageList1
        Me.Button2.Location = New System.Drawing.Point(591, 32)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(20, 20)
        Me.Button2.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.Button2, "Connect to App-V Package URL")
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Label_enumtime
        '
        Me.Label_enumtime.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_enumtime.Location = New System.Drawing.Point(893, 12)
        Me.Label_enumtime.Name = "Label_enumtime"
        Me.Label_enumtime.Size = New System.Drawing.Size(80, 20)
        Me.Label_enumtime.TabIndex = 4
        Me.Label_enumtime.Text = "0"
        Me.Label_enumtime.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Button3
        '
        Me.Button3.ImageIndex = 13
        Me.Button3.ImageList = Me.ImageList1
        Me.Button3.Location = New System.Drawing.Point(611, 32)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(20, 20)
        Me.Button3.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.Button3, "Extract file(s)")
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(300, 19)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Enter App-V Package URL or browse for a file"
        '
        'Label_extracttime
        '
        Me.Label_extracttime.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_extracttime.Location = New System.Drawing.Point(893, 32)
        Me.Label_extracttime.Name = "Label_extracttime"
        Me.Label_extracttime.Size = New System.Drawing.Size(80, 20)
        Me.Label_extracttime.TabIndex = 7
        Me.Label_extracttime.Text = "0"
        Me.Label_extracttime.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(763, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(120, 20)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Enumerate Time:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(763, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(120, 20)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Extract Time:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ContextMenuStrip_RClick
        '
        Me.ContextMenuStrip_RClick.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExtractFilesToolStripMenuItem})
        Me.ContextMenuStrip_RClick.Name = "ContextMenuStrip_RClick"
        Me.ContextMenuStrip_RClick.Size = New System.Drawing.Size(142, 26)
        '
        'ExtractFilesToolStripMenuItem
        '
        Me.ExtractFilesToolStripMenuItem.Image = CType(resources.GetObject("ExtractFilesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ExtractFilesToolStripMenuItem.Name = "ExtractFilesToolStripMenuItem"
        Me.ExtractFilesToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.ExtractFilesToolStripMenuItem.Text = "Extract file(s)"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 533)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 20)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Total Files:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label_totfiles
        '
        Me.Label_totfiles.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_totfiles.Location = New System.Drawing.Point(90, 533)
        Me.Label_totfiles.Name = "Label_totfiles"
        Me.Label_totfiles.Size = New System.Drawing.Size(120, 20)
        Me.Label_totfiles.TabIndex = 10
        Me.Label_totfiles.Text = "0"
        Me.Label_totfiles.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(869, 533)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(103, 26)
        Me.PictureBox1.TabIndex = 12
        Me.PictureBox1.TabStop = False
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(221, 533)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(100, 20)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "Package Size:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label_packsize
        '
        Me.Label_packsize.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_packsize.Location = New System.Drawing.Point(320, 533)
        Me.Label_packsize.Name = "Label_packsize"
        Me.Label_packsize.Size = New System.Drawing.Size(120, 20)
        Me.Label_packsize.TabIndex = 13
        Me.Label_packsize.Text = "0"
        Me.Label_packsize.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label_packsizeKB
        '
        Me.Label_packsizeKB.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_packsizeKB.Location = New System.Drawing.Point(500, 533)
        Me.Label_packsizeKB.Name = "Label_packsizeKB"
        Me.Label_packsizeKB.Size = New System.Drawing.Size(80, 20)
        Me.Label_packsizeKB.TabIndex = 15
        Me.Label_packsizeKB.Text = "0"
        Me.Label_packsizeKB.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(441, 533)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(50, 20)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "bytes"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(581, 533)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(55, 20)
        Me.Label7.TabIndex = 17
        Me.Label7.Text = "Kbytes"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label_packsizeMB
        '
        Me.Label_packsizeMB.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_packsizeMB.Location = New System.Drawing.Point(645, 533)
        Me.Label_packsizeMB.Name = "Label_packsizeMB"
        Me.Label_packsizeMB.Size = New System.Drawing.Size(70, 20)
        Me.Label_packsizeMB.TabIndex = 18
        Me.Label_packsizeMB.Text = "0"
        Me.Label_packsizeMB.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(716, 533)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(65, 20)
        Me.Label8.TabIndex = 19
        Me.Label8.Text = "Mbytes"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CheckBox_Throttle
        '
        Me.CheckBox_Throttle.AutoSize = True
        Me.CheckBox_Throttle.Location = New System.Drawing.Point(638, 34)
        Me.CheckBox_Throttle.Name = "CheckBox_Throttle"
        Me.CheckBox_Throttle.Size = New System.Drawing.Size(62, 17)
        Me.CheckBox_Throttle.TabIndex = 20
        Me.CheckBox_Throttle.Text = "Throttle"
        Me.ToolTip1.SetToolTip(Me.CheckBox_Throttle, "Requests file in 1460 byte chunks")
        Me.CheckBox_Throttle.UseVisualStyleBackColor = True
        '
        'AppVPackBrowse
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlLight
        Me.ClientSize = New System.Drawing.Size(984, 563)
        Me.Controls.Add(Me.CheckBox_Throttle)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label_packsizeMB)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label_packsizeKB)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label_packsize)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label_totfiles)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label_extracttime)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Label_enumtime)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.TextBox_SourceFile)
        Me.Controls.Add(Me.ListView_PackageFiles)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(1000, 602)
        Me.MinimumSize = New System.Drawing.Size(1000, 602)
        Me.Name = "AppVPackBrowse"
        Me.Text = "App-V 5x Package Browser"
        Me.ContextMenuStrip_RClick.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ListView_PackageFiles As System.Windows.Forms.ListView
    Friend WithEvents FName As System.Windows.Forms.ColumnHeader
    Friend WithEvents XName As System.Windows.Forms.ColumnHeader
    Friend WithEvents FFileSize As System.Windows.Forms.ColumnHeader
    Friend WithEvents CFileSize As System.Windows.Forms.ColumnHeader
    Friend WithEvents FCRC As System.Windows.Forms.ColumnHeader
    Friend WithEvents FOffSet As System.Windows.Forms.ColumnHeader
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents TextBox_SourceFile As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label_enumtime As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label_extracttime As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ContextMenuStrip_RClick As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ExtractFilesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label_totfiles As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label_packsize As System.Windows.Forms.Label
    Friend WithEvents Label_packsizeKB As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label_packsizeMB As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents CheckBox_Throttle As System.Windows.Forms.CheckBox

End Class
