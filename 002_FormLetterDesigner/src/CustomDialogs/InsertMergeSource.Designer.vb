Namespace CustomDialogs
Partial Class InsertMergeSource
    Inherits DevExpress.XtraRichEdit.Forms.InsertMergeFieldForm
    Friend WithEvents Search As System.Windows.Forms.TextBox
    Friend WithEvents SearchLabel As System.Windows.Forms.Label

    Private Sub InitializeComponent()
        Me.Search = New System.Windows.Forms.TextBox()
        Me.SearchLabel = New System.Windows.Forms.Label()
        CType(Me.rgFieldsSource.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.panelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelControl1.SuspendLayout()
        CType(Me.panelControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelControl2.SuspendLayout()
        CType(Me.lbMergeFields, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblInsert
        '
        Me.lblInsert.Location = New System.Drawing.Point(0, 22)
        '
        'rgFieldsSource
        '
        Me.rgFieldsSource.Location = New System.Drawing.Point(0, 54)
        Me.rgFieldsSource.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.rgFieldsSource.Properties.Appearance.Options.UseBackColor = True
        '
        'lblFields
        '
        Me.lblFields.Location = New System.Drawing.Point(3, 22)
        '
        'panelControl1
        '
        Me.panelControl1.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.panelControl1.Appearance.Options.UseBackColor = True
        Me.panelControl1.Controls.Add(Me.SearchLabel)
        Me.panelControl1.Controls.Add(Me.Search)
        Me.panelControl1.Size = New System.Drawing.Size(260, 38)
        Me.panelControl1.Controls.SetChildIndex(Me.Search, 0)
        Me.panelControl1.Controls.SetChildIndex(Me.lblFields, 0)
        Me.panelControl1.Controls.SetChildIndex(Me.SearchLabel, 0)
        Me.panelControl1.Controls.SetChildIndex(Me.lblInsert, 0)
        Me.panelControl1.Controls.SetChildIndex(Me.rgFieldsSource, 0)
        '
        'panelControl2
        '
        Me.panelControl2.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.panelControl2.Appearance.Options.UseBackColor = True
        '
        'lbMergeFields
        '
        Me.lbMergeFields.Location = New System.Drawing.Point(12, 50)
        Me.lbMergeFields.Size = New System.Drawing.Size(260, 223)
        '
        'Search
        '
        Me.Search.Location = New System.Drawing.Point(54, 1)
        Me.Search.Name = "Search"
        Me.Search.Size = New System.Drawing.Size(203, 21)
        Me.Search.TabIndex = 7
        '
        'SearchLabel
        '
        Me.SearchLabel.AutoSize = True
        Me.SearchLabel.Location = New System.Drawing.Point(0, 4)
        Me.SearchLabel.Name = "SearchLabel"
        Me.SearchLabel.Size = New System.Drawing.Size(44, 13)
        Me.SearchLabel.TabIndex = 8
        Me.SearchLabel.Text = "Search:"
        '
        'InsertMergeSource
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(284, 314)
        Me.Name = "InsertMergeSource"
        CType(Me.rgFieldsSource.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.panelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelControl1.ResumeLayout(False)
        Me.panelControl1.PerformLayout()
        CType(Me.panelControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelControl2.ResumeLayout(False)
        CType(Me.lbMergeFields, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
