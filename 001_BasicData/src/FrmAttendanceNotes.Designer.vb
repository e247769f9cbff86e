<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmAttendanceNotes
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmAttendanceNotes))
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.EmployeeCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EmployeeNameA = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DateInsert = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TimeInsert = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TypeAt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DeveID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TxtPath = New System.Windows.Forms.Label()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.BtnReadItem = New System.Windows.Forms.Button()
        Me.BtnBrowse = New System.Windows.Forms.Button()
        Me.TxtIPAddress = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CmbDeveic = New System.Windows.Forms.ComboBox()
        Me.label1 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.DtOrderTo = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.DtOrderFrom = New System.Windows.Forms.DateTimePicker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.BtnBrowseIP = New System.Windows.Forms.Button()
        Me.PC = New System.Windows.Forms.PictureBox()
        Me.PNC = New System.Windows.Forms.PictureBox()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PNC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.LightCyan
        Me.DataGridView1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.LightYellow
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        resources.ApplyResources(Me.DataGridView1, "DataGridView1")
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.EmployeeCode, Me.EmployeeNameA, Me.DateInsert, Me.TimeInsert, Me.TypeAt, Me.DeveID})
        Me.DataGridView1.Cursor = System.Windows.Forms.Cursors.Hand
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridView1.EnableHeadersVisualStyles = False
        Me.DataGridView1.GridColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Tahoma", 8.0!)
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowTemplate.Height = 30
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'EmployeeCode
        '
        Me.EmployeeCode.DataPropertyName = "EmployeeCode"
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Navy
        Me.EmployeeCode.DefaultCellStyle = DataGridViewCellStyle4
        resources.ApplyResources(Me.EmployeeCode, "EmployeeCode")
        Me.EmployeeCode.Name = "EmployeeCode"
        Me.EmployeeCode.ReadOnly = True
        '
        'EmployeeNameA
        '
        Me.EmployeeNameA.DataPropertyName = "EmployeeNameA"
        resources.ApplyResources(Me.EmployeeNameA, "EmployeeNameA")
        Me.EmployeeNameA.Name = "EmployeeNameA"
        Me.EmployeeNameA.ReadOnly = True
        '
        'DateInsert
        '
        Me.DateInsert.DataPropertyName = "DateInsert"
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.DateInsert.DefaultCellStyle = DataGridViewCellStyle5
        resources.ApplyResources(Me.DateInsert, "DateInsert")
        Me.DateInsert.Name = "DateInsert"
        Me.DateInsert.ReadOnly = True
        '
        'TimeInsert
        '
        Me.TimeInsert.DataPropertyName = "TimeInsert"
        resources.ApplyResources(Me.TimeInsert, "TimeInsert")
        Me.TimeInsert.Name = "TimeInsert"
        Me.TimeInsert.ReadOnly = True
        '
        'TypeAt
        '
        Me.TypeAt.DataPropertyName = "TypeAt"
        resources.ApplyResources(Me.TypeAt, "TypeAt")
        Me.TypeAt.Name = "TypeAt"
        Me.TypeAt.ReadOnly = True
        '
        'DeveID
        '
        Me.DeveID.DataPropertyName = "DeveID"
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.Navy
        Me.DeveID.DefaultCellStyle = DataGridViewCellStyle6
        resources.ApplyResources(Me.DeveID, "DeveID")
        Me.DeveID.Name = "DeveID"
        Me.DeveID.ReadOnly = True
        '
        'TxtPath
        '
        Me.TxtPath.BackColor = System.Drawing.Color.Transparent
        Me.TxtPath.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.TxtPath, "TxtPath")
        Me.TxtPath.ForeColor = System.Drawing.Color.Navy
        Me.TxtPath.Name = "TxtPath"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'BtnReadItem
        '
        Me.BtnReadItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BtnReadItem.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.BtnReadItem, "BtnReadItem")
        Me.BtnReadItem.ForeColor = System.Drawing.Color.Navy
        Me.BtnReadItem.Name = "BtnReadItem"
        Me.BtnReadItem.UseVisualStyleBackColor = False
        '
        'BtnBrowse
        '
        Me.BtnBrowse.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BtnBrowse.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.BtnBrowse, "BtnBrowse")
        Me.BtnBrowse.ForeColor = System.Drawing.Color.Navy
        Me.BtnBrowse.Name = "BtnBrowse"
        Me.BtnBrowse.UseVisualStyleBackColor = False
        '
        'TxtIPAddress
        '
        Me.TxtIPAddress.BackColor = System.Drawing.Color.LightYellow
        Me.TxtIPAddress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.TxtIPAddress, "TxtIPAddress")
        Me.TxtIPAddress.Name = "TxtIPAddress"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'CmbDeveic
        '
        Me.CmbDeveic.BackColor = System.Drawing.SystemColors.Control
        Me.CmbDeveic.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.CmbDeveic, "CmbDeveic")
        Me.CmbDeveic.FormattingEnabled = True
        Me.CmbDeveic.Items.AddRange(New Object() {resources.GetString("CmbDeveic.Items"), resources.GetString("CmbDeveic.Items1"), resources.GetString("CmbDeveic.Items2"), resources.GetString("CmbDeveic.Items3"), resources.GetString("CmbDeveic.Items4")})
        Me.CmbDeveic.Name = "CmbDeveic"
        '
        'label1
        '
        Me.label1.BackColor = System.Drawing.Color.Transparent
        Me.label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.label1, "label1")
        Me.label1.ForeColor = System.Drawing.Color.Maroon
        Me.label1.Name = "label1"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'DtOrderTo
        '
        resources.ApplyResources(Me.DtOrderTo, "DtOrderTo")
        Me.DtOrderTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DtOrderTo.Name = "DtOrderTo"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Name = "Label2"
        '
        'DtOrderFrom
        '
        resources.ApplyResources(Me.DtOrderFrom, "DtOrderFrom")
        Me.DtOrderFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DtOrderFrom.Name = "DtOrderFrom"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Name = "Label4"
        '
        'BtnBrowseIP
        '
        Me.BtnBrowseIP.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnBrowseIP.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.BtnBrowseIP, "BtnBrowseIP")
        Me.BtnBrowseIP.Name = "BtnBrowseIP"
        Me.BtnBrowseIP.UseVisualStyleBackColor = False
        '
        'PC
        '
        Me.PC.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.PC, "PC")
        Me.PC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PC.Image = My.Resources.Resources._119498475589498995button_red_benji_park_01_svg_thumb
        Me.PC.Name = "PC"
        Me.PC.TabStop = False
        '
        'PNC
        '
        Me.PNC.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.PNC, "PNC")
        Me.PNC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PNC.Image = My.Resources.Resources._1194984775760075334button_green_benji_park_01_svg_thumb
        Me.PNC.Name = "PNC"
        Me.PNC.TabStop = False
        '
        'FrmAttendanceNotes
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.BtnBrowseIP)
        Me.Controls.Add(Me.DtOrderTo)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.DtOrderFrom)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.PC)
        Me.Controls.Add(Me.PNC)
        Me.Controls.Add(Me.CmbDeveic)
        Me.Controls.Add(Me.TxtIPAddress)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.label1)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.BtnReadItem)
        Me.Controls.Add(Me.TxtPath)
        Me.Controls.Add(Me.BtnBrowse)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.Name = "FrmAttendanceNotes"
        Me.ShowIcon = False
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PNC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents TxtPath As Label
    Friend WithEvents BtnBrowse As Button
    Friend WithEvents BtnReadItem As Button
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Private WithEvents PNC As PictureBox
    Private WithEvents PC As PictureBox
    Friend WithEvents TxtIPAddress As TextBox
    Friend WithEvents Label3 As Label
    Private WithEvents CmbDeveic As ComboBox
    Private WithEvents label1 As Label
    Friend WithEvents Panel3 As Panel
    Friend WithEvents DtOrderTo As DateTimePicker
    Friend WithEvents Label2 As Label
    Friend WithEvents DtOrderFrom As DateTimePicker
    Friend WithEvents Label4 As Label
    Friend WithEvents EmployeeCode As DataGridViewTextBoxColumn
    Friend WithEvents EmployeeNameA As DataGridViewTextBoxColumn
    Friend WithEvents DateInsert As DataGridViewTextBoxColumn
    Friend WithEvents TimeInsert As DataGridViewTextBoxColumn
    Friend WithEvents TypeAt As DataGridViewTextBoxColumn
    Friend WithEvents DeveID As DataGridViewTextBoxColumn
    Friend WithEvents BtnBrowseIP As Button
End Class
