Namespace PayByLink
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Class Form1
        Inherits System.Windows.Forms.Form

        <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponent()
            Me.AmountLabel = New System.Windows.Forms.Label()
            Me.AmountTextBox = New System.Windows.Forms.TextBox()
            Me.CurrencyLabel = New System.Windows.Forms.Label()
            Me.CurrencyTextBox = New System.Windows.Forms.TextBox()
            Me.DescriptionLabel = New System.Windows.Forms.Label()
            Me.DescriptionTextBox = New System.Windows.Forms.TextBox()
            Me.CreateButton = New System.Windows.Forms.Button()
            Me.OutputTextBox = New System.Windows.Forms.TextBox()
            Me.VendorTxCodeLabel = New System.Windows.Forms.Label()
            Me.VendorTxCodeTextBox = New System.Windows.Forms.TextBox()
            Me.CheckButton = New System.Windows.Forms.Button()
            Me.SettingsGrid = New System.Windows.Forms.PropertyGrid()
            Me.SuspendLayout()
            '
            'AmountLabel
            '
            Me.AmountLabel.Location = New System.Drawing.Point(12, 15)
            Me.AmountLabel.Text = "Amount"
            '
            'AmountTextBox
            '
            Me.AmountTextBox.Location = New System.Drawing.Point(115, 12)
            Me.AmountTextBox.Size = New System.Drawing.Size(185, 20)
            '
            'CurrencyLabel
            '
            Me.CurrencyLabel.Location = New System.Drawing.Point(12, 41)
            Me.CurrencyLabel.Text = "Currency"
            '
            'CurrencyTextBox
            '
            Me.CurrencyTextBox.Location = New System.Drawing.Point(115, 38)
            '
            'DescriptionLabel
            '
            Me.DescriptionLabel.Location = New System.Drawing.Point(12, 67)
            Me.DescriptionLabel.Text = "Description"
            '
            'DescriptionTextBox
            '
            Me.DescriptionTextBox.Location = New System.Drawing.Point(115, 64)
            Me.DescriptionTextBox.Size = New System.Drawing.Size(185, 20)
            '
            'CreateButton
            '
            Me.CreateButton.Location = New System.Drawing.Point(115, 90)
            Me.CreateButton.Size = New System.Drawing.Size(100, 23)
            Me.CreateButton.Text = "Create link"
            '
            'OutputTextBox
            '
            Me.OutputTextBox.Location = New System.Drawing.Point(12, 120)
            Me.OutputTextBox.Multiline = True
            Me.OutputTextBox.ReadOnly = True
            Me.OutputTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
            Me.OutputTextBox.Size = New System.Drawing.Size(288, 180)
            '
            'VendorTxCodeLabel
            '
            Me.VendorTxCodeLabel.Location = New System.Drawing.Point(12, 313)
            Me.VendorTxCodeLabel.Text = "VendorTxCode"
            '
            'VendorTxCodeTextBox
            '
            Me.VendorTxCodeTextBox.Location = New System.Drawing.Point(115, 310)
            Me.VendorTxCodeTextBox.Size = New System.Drawing.Size(185, 20)
            '
            'CheckButton
            '
            Me.CheckButton.Location = New System.Drawing.Point(115, 336)
            Me.CheckButton.Size = New System.Drawing.Size(100, 23)
            Me.CheckButton.Text = "Check payment"
            '
            'SettingsGrid
            '
            Me.SettingsGrid.Location = New System.Drawing.Point(310, 12)
            Me.SettingsGrid.Size = New System.Drawing.Size(338, 376)
            '
            'Form1
            '
            Me.ClientSize = New System.Drawing.Size(660, 400)
            Me.Controls.Add(Me.AmountLabel)
            Me.Controls.Add(Me.AmountTextBox)
            Me.Controls.Add(Me.CurrencyLabel)
            Me.Controls.Add(Me.CurrencyTextBox)
            Me.Controls.Add(Me.DescriptionLabel)
            Me.Controls.Add(Me.DescriptionTextBox)
            Me.Controls.Add(Me.CreateButton)
            Me.Controls.Add(Me.OutputTextBox)
            Me.Controls.Add(Me.VendorTxCodeLabel)
            Me.Controls.Add(Me.VendorTxCodeTextBox)
            Me.Controls.Add(Me.CheckButton)
            Me.Controls.Add(Me.SettingsGrid)
            Me.Text = "PayByLink"
            Me.ResumeLayout(False)
            Me.PerformLayout()
        End Sub

        Friend WithEvents AmountLabel As System.Windows.Forms.Label
        Friend WithEvents AmountTextBox As System.Windows.Forms.TextBox
        Friend WithEvents CurrencyLabel As System.Windows.Forms.Label
        Friend WithEvents CurrencyTextBox As System.Windows.Forms.TextBox
        Friend WithEvents DescriptionLabel As System.Windows.Forms.Label
        Friend WithEvents DescriptionTextBox As System.Windows.Forms.TextBox
        Friend WithEvents CreateButton As System.Windows.Forms.Button
        Friend WithEvents OutputTextBox As System.Windows.Forms.TextBox
        Friend WithEvents VendorTxCodeLabel As System.Windows.Forms.Label
        Friend WithEvents VendorTxCodeTextBox As System.Windows.Forms.TextBox
        Friend WithEvents CheckButton As System.Windows.Forms.Button
        Friend WithEvents SettingsGrid As System.Windows.Forms.PropertyGrid
    End Class
End Namespace
