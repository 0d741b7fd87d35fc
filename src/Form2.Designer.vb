<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form2
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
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

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form2))
        Me.DUD_H = New System.Windows.Forms.DomainUpDown()
        Me.Label_M = New System.Windows.Forms.Label()
        Me.DUD_M = New System.Windows.Forms.DomainUpDown()
        Me.btn_Annuler = New System.Windows.Forms.Button()
        Me.btn_Valider = New System.Windows.Forms.Button()
        Me.lbl_Monitor_off = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'DUD_H
        '
        Me.DUD_H.Location = New System.Drawing.Point(15, 33)
        Me.DUD_H.Name = "DUD_H"
        Me.DUD_H.Size = New System.Drawing.Size(43, 20)
        Me.DUD_H.TabIndex = 1
        Me.DUD_H.Text = "00"
        '
        'Label_M
        '
        Me.Label_M.AutoSize = True
        Me.Label_M.Location = New System.Drawing.Point(64, 37)
        Me.Label_M.Name = "Label_M"
        Me.Label_M.Size = New System.Drawing.Size(10, 13)
        Me.Label_M.TabIndex = 2
        Me.Label_M.Text = ":"
        '
        'DUD_M
        '
        Me.DUD_M.Location = New System.Drawing.Point(80, 33)
        Me.DUD_M.Name = "DUD_M"
        Me.DUD_M.Size = New System.Drawing.Size(43, 20)
        Me.DUD_M.TabIndex = 3
        Me.DUD_M.Text = "00"
        '
        'btn_Annuler
        '
        Me.btn_Annuler.Location = New System.Drawing.Point(129, 7)
        Me.btn_Annuler.Name = "btn_Annuler"
        Me.btn_Annuler.Size = New System.Drawing.Size(83, 20)
        Me.btn_Annuler.TabIndex = 4
        Me.btn_Annuler.Text = "Annuler"
        Me.btn_Annuler.UseVisualStyleBackColor = True
        '
        'btn_Valider
        '
        Me.btn_Valider.Location = New System.Drawing.Point(129, 33)
        Me.btn_Valider.Name = "btn_Valider"
        Me.btn_Valider.Size = New System.Drawing.Size(83, 20)
        Me.btn_Valider.TabIndex = 5
        Me.btn_Valider.Text = "Valider"
        Me.btn_Valider.UseVisualStyleBackColor = True
        '
        'lbl_Monitor_off
        '
        Me.lbl_Monitor_off.AutoSize = True
        Me.lbl_Monitor_off.Location = New System.Drawing.Point(12, 11)
        Me.lbl_Monitor_off.Name = "lbl_Monitor_off"
        Me.lbl_Monitor_off.Size = New System.Drawing.Size(80, 13)
        Me.lbl_Monitor_off.TabIndex = 6
        Me.lbl_Monitor_off.Text = "Eteindre l'écran"
        '
        'Form2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(221, 60)
        Me.Controls.Add(Me.lbl_Monitor_off)
        Me.Controls.Add(Me.btn_Valider)
        Me.Controls.Add(Me.btn_Annuler)
        Me.Controls.Add(Me.DUD_M)
        Me.Controls.Add(Me.Label_M)
        Me.Controls.Add(Me.DUD_H)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ZapIcones"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DUD_H As System.Windows.Forms.DomainUpDown
    Friend WithEvents Label_M As System.Windows.Forms.Label
    Friend WithEvents DUD_M As System.Windows.Forms.DomainUpDown
    Friend WithEvents btn_Annuler As System.Windows.Forms.Button
    Friend WithEvents btn_Valider As System.Windows.Forms.Button
    Friend WithEvents lbl_Monitor_off As System.Windows.Forms.Label
End Class
