<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdRemover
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
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAdRemover))
        Me.dbAds = New System.Windows.Forms.DataGridView()
        Me.AdDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AdsBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.AdRemover = New Subtitle_Editor.AdRemover()
        Me.txtAd = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtFilter = New System.Windows.Forms.TextBox()
        CType(Me.dbAds, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AdsBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AdRemover, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dbAds
        '
        Me.dbAds.AllowUserToAddRows = False
        Me.dbAds.AllowUserToDeleteRows = False
        Me.dbAds.AllowUserToResizeColumns = False
        Me.dbAds.AllowUserToResizeRows = False
        Me.dbAds.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.dbAds.BackgroundColor = System.Drawing.SystemColors.Control
        Me.dbAds.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dbAds.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.AdDataGridViewTextBoxColumn})
        Me.dbAds.DataSource = Me.AdsBindingSource
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dbAds.DefaultCellStyle = DataGridViewCellStyle2
        Me.dbAds.Location = New System.Drawing.Point(12, 31)
        Me.dbAds.MultiSelect = False
        Me.dbAds.Name = "dbAds"
        Me.dbAds.ReadOnly = True
        Me.dbAds.RowHeadersVisible = False
        Me.dbAds.Size = New System.Drawing.Size(379, 291)
        Me.dbAds.TabIndex = 0
        '
        'AdDataGridViewTextBoxColumn
        '
        Me.AdDataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.AdDataGridViewTextBoxColumn.DataPropertyName = "Ad"
        Me.AdDataGridViewTextBoxColumn.HeaderText = "Ad"
        Me.AdDataGridViewTextBoxColumn.Name = "AdDataGridViewTextBoxColumn"
        Me.AdDataGridViewTextBoxColumn.ReadOnly = True
        '
        'AdsBindingSource
        '
        Me.AdsBindingSource.DataMember = "Ads"
        Me.AdsBindingSource.DataSource = Me.AdRemover
        '
        'AdRemover
        '
        Me.AdRemover.DataSetName = "AdRemover"
        Me.AdRemover.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'txtAd
        '
        Me.txtAd.Location = New System.Drawing.Point(397, 31)
        Me.txtAd.Multiline = True
        Me.txtAd.Name = "txtAd"
        Me.txtAd.Size = New System.Drawing.Size(349, 20)
        Me.txtAd.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(397, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(79, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Add New Rule"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnAdd
        '
        Me.btnAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdd.Location = New System.Drawing.Point(753, 29)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(73, 23)
        Me.btnAdd.TabIndex = 3
        Me.btnAdd.Text = "Add"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Filter"
        '
        'txtFilter
        '
        Me.txtFilter.Location = New System.Drawing.Point(47, 12)
        Me.txtFilter.Name = "txtFilter"
        Me.txtFilter.Size = New System.Drawing.Size(344, 20)
        Me.txtFilter.TabIndex = 5
        '
        'frmAdRemover
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(836, 338)
        Me.Controls.Add(Me.txtFilter)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtAd)
        Me.Controls.Add(Me.dbAds)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAdRemover"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Ad Remover"
        Me.TopMost = True
        CType(Me.dbAds, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AdsBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AdRemover, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents dbAds As DataGridView
    Friend WithEvents txtAd As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents btnAdd As Button
    Friend WithEvents AdsBindingSource As BindingSource
    Friend WithEvents AdRemover As AdRemover
    Friend WithEvents Label2 As Label
    Friend WithEvents txtFilter As TextBox
    Friend WithEvents AdDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
End Class
