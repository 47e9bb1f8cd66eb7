<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form2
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
        Me.DGV_Parametry = New System.Windows.Forms.DataGridView()
        Me.DGV_Parametry_Grupa = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_Parametry_Nazwa = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_Parametry_Wartosc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Button_Zapisz = New System.Windows.Forms.Button()
        CType(Me.DGV_Parametry, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DGV_Parametry
        '
        Me.DGV_Parametry.AllowUserToAddRows = False
        Me.DGV_Parametry.AllowUserToDeleteRows = False
        Me.DGV_Parametry.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGV_Parametry.BackgroundColor = System.Drawing.Color.White
        Me.DGV_Parametry.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGV_Parametry_Grupa, Me.DGV_Parametry_Nazwa, Me.DGV_Parametry_Wartosc})
        Me.DGV_Parametry.Location = New System.Drawing.Point(12, 12)
        Me.DGV_Parametry.Name = "DGV_Parametry"
        Me.DGV_Parametry.RowHeadersVisible = False
        Me.DGV_Parametry.Size = New System.Drawing.Size(660, 400)
        Me.DGV_Parametry.TabIndex = 0
        '
        'DGV_Parametry_Grupa
        '
        Me.DGV_Parametry_Grupa.HeaderText = "Grupa"
        Me.DGV_Parametry_Grupa.Name = "DGV_Parametry_Grupa"
        Me.DGV_Parametry_Grupa.ReadOnly = True
        Me.DGV_Parametry_Grupa.Width = 150
        '
        'DGV_Parametry_Nazwa
        '
        Me.DGV_Parametry_Nazwa.HeaderText = "Nazwa"
        Me.DGV_Parametry_Nazwa.Name = "DGV_Parametry_Nazwa"
        Me.DGV_Parametry_Nazwa.ReadOnly = True
        Me.DGV_Parametry_Nazwa.Width = 260
        '
        'DGV_Parametry_Wartosc
        '
        Me.DGV_Parametry_Wartosc.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DGV_Parametry_Wartosc.HeaderText = "Wartość"
        Me.DGV_Parametry_Wartosc.Name = "DGV_Parametry_Wartosc"
        '
        'Button_Zapisz
        '
        Me.Button_Zapisz.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Zapisz.Location = New System.Drawing.Point(572, 420)
        Me.Button_Zapisz.Name = "Button_Zapisz"
        Me.Button_Zapisz.Size = New System.Drawing.Size(100, 30)
        Me.Button_Zapisz.TabIndex = 1
        Me.Button_Zapisz.Text = "Zapisz"
        Me.Button_Zapisz.UseVisualStyleBackColor = True
        '
        'Form2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(684, 461)
        Me.Controls.Add(Me.Button_Zapisz)
        Me.Controls.Add(Me.DGV_Parametry)
        Me.Name = "Form2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Konfiguracja"
        CType(Me.DGV_Parametry, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DGV_Parametry As System.Windows.Forms.DataGridView
    Friend WithEvents DGV_Parametry_Grupa As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Parametry_Nazwa As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Parametry_Wartosc As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents Button_Zapisz As System.Windows.Forms.Button

End Class
