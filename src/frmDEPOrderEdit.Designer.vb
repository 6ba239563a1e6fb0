<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDEPOrderEdit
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblCustomer = New System.Windows.Forms.Label()
        Me.dg = New System.Windows.Forms.DataGridView()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.cboUnit = New System.Windows.Forms.ComboBox()
        Me.cboFilterBy = New System.Windows.Forms.ComboBox()
        Me.txtFilterBy = New System.Windows.Forms.TextBox()
        Me.btnDeviceHistory = New System.Windows.Forms.Button()
        Me.btnPrintLabels = New System.Windows.Forms.Button()
        Me.btnZebra = New System.Windows.Forms.Button()
        CType(Me.dg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblCustomer
        '
        Me.lblCustomer.AutoSize = True
        Me.lblCustomer.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblCustomer.Location = New System.Drawing.Point(12, 10)
        Me.lblCustomer.Name = "lblCustomer"
        Me.lblCustomer.Text = "Customer"
        '
        'cboUnit
        '
        Me.cboUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUnit.Items.AddRange(New Object() {"Standard Unit", "Unit 1", "Unit 2", "Unit 3", "Unit 4"})
        Me.cboUnit.Location = New System.Drawing.Point(12, 36)
        Me.cboUnit.Name = "cboUnit"
        Me.cboUnit.Size = New System.Drawing.Size(120, 21)
        '
        'cboFilterBy
        '
        Me.cboFilterBy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFilterBy.Items.AddRange(New Object() {"No Filter", "CatNum", "SCNum", "PCNum", "Brand", "PHNum"})
        Me.cboFilterBy.Location = New System.Drawing.Point(144, 36)
        Me.cboFilterBy.Name = "cboFilterBy"
        Me.cboFilterBy.Size = New System.Drawing.Size(100, 21)
        '
        'txtFilterBy
        '
        Me.txtFilterBy.Location = New System.Drawing.Point(252, 36)
        Me.txtFilterBy.Name = "txtFilterBy"
        Me.txtFilterBy.Size = New System.Drawing.Size(120, 20)
        '
        'dg
        '
        Me.dg.AllowUserToAddRows = False
        Me.dg.AllowUserToDeleteRows = False
        Me.dg.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dg.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dg.Location = New System.Drawing.Point(12, 66)
        Me.dg.Name = "dg"
        Me.dg.ReadOnly = True
        Me.dg.Size = New System.Drawing.Size(576, 260)
        '
        'lblTotal
        '
        Me.lblTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTotal.AutoSize = True
        Me.lblTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblTotal.Location = New System.Drawing.Point(12, 340)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Text = "Total:"
        '
        'btnDeviceHistory
        '
        Me.btnDeviceHistory.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDeviceHistory.Location = New System.Drawing.Point(268, 334)
        Me.btnDeviceHistory.Name = "btnDeviceHistory"
        Me.btnDeviceHistory.Size = New System.Drawing.Size(100, 30)
        Me.btnDeviceHistory.Text = "Device History"
        '
        'btnPrintLabels
        '
        Me.btnPrintLabels.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrintLabels.Location = New System.Drawing.Point(378, 334)
        Me.btnPrintLabels.Name = "btnPrintLabels"
        Me.btnPrintLabels.Size = New System.Drawing.Size(100, 30)
        Me.btnPrintLabels.Text = "Print Labels"
        '
        'btnZebra
        '
        Me.btnZebra.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnZebra.Location = New System.Drawing.Point(488, 334)
        Me.btnZebra.Name = "btnZebra"
        Me.btnZebra.Size = New System.Drawing.Size(100, 30)
        Me.btnZebra.Text = "Zebra Labels"
        '
        'frmDEPOrderEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(600, 376)
        Me.Controls.Add(Me.lblCustomer)
        Me.Controls.Add(Me.cboUnit)
        Me.Controls.Add(Me.cboFilterBy)
        Me.Controls.Add(Me.txtFilterBy)
        Me.Controls.Add(Me.dg)
        Me.Controls.Add(Me.lblTotal)
        Me.Controls.Add(Me.btnDeviceHistory)
        Me.Controls.Add(Me.btnPrintLabels)
        Me.Controls.Add(Me.btnZebra)
        Me.Name = "frmDEPOrderEdit"
        Me.Text = "Order"
        CType(Me.dg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblCustomer As System.Windows.Forms.Label
    Friend WithEvents dg As System.Windows.Forms.DataGridView
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents cboUnit As System.Windows.Forms.ComboBox
    Friend WithEvents cboFilterBy As System.Windows.Forms.ComboBox
    Friend WithEvents txtFilterBy As System.Windows.Forms.TextBox
    Friend WithEvents btnDeviceHistory As System.Windows.Forms.Button
    Friend WithEvents btnPrintLabels As System.Windows.Forms.Button
    Friend WithEvents btnZebra As System.Windows.Forms.Button
End Class
