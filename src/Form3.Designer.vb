<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form3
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form3))
        Me.LV_Proc = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.btn_quitter = New System.Windows.Forms.Button()
        Me.btn_ajouter = New System.Windows.Forms.Button()
        Me.btn_supprimer = New System.Windows.Forms.Button()
        Me.txt_Proc = New System.Windows.Forms.TextBox()
        Me.chk_autostart = New System.Windows.Forms.CheckBox()
        Me.GB_Process = New System.Windows.Forms.GroupBox()
        Me.Label_Process = New System.Windows.Forms.Label()
        Me.chk_icone = New System.Windows.Forms.CheckBox()
        Me.GB_Process.SuspendLayout()
        Me.SuspendLayout()
        '
        'LV_Proc
        '
        Me.LV_Proc.BackColor = System.Drawing.SystemColors.Window
        Me.LV_Proc.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.LV_Proc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LV_Proc.FullRowSelect = True
        Me.LV_Proc.GridLines = True
        Me.LV_Proc.Location = New System.Drawing.Point(6, 17)
        Me.LV_Proc.MultiSelect = False
        Me.LV_Proc.Name = "LV_Proc"
        Me.LV_Proc.Size = New System.Drawing.Size(136, 145)
        Me.LV_Proc.TabIndex = 7
        Me.LV_Proc.UseCompatibleStateImageBehavior = False
        Me.LV_Proc.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Id"
        Me.ColumnHeader1.Width = 22
        '
        'btn_quitter
        '
        Me.btn_quitter.Location = New System.Drawing.Point(327, 291)
        Me.btn_quitter.Name = "btn_quitter"
        Me.btn_quitter.Size = New System.Drawing.Size(65, 23)
        Me.btn_quitter.TabIndex = 8
        Me.btn_quitter.Text = "Quitter"
        Me.btn_quitter.UseVisualStyleBackColor = True
        '
        'btn_ajouter
        '
        Me.btn_ajouter.Location = New System.Drawing.Point(6, 194)
        Me.btn_ajouter.Name = "btn_ajouter"
        Me.btn_ajouter.Size = New System.Drawing.Size(65, 23)
        Me.btn_ajouter.TabIndex = 9
        Me.btn_ajouter.Text = "Ajouter"
        Me.btn_ajouter.UseVisualStyleBackColor = True
        '
        'btn_supprimer
        '
        Me.btn_supprimer.Location = New System.Drawing.Point(77, 194)
        Me.btn_supprimer.Name = "btn_supprimer"
        Me.btn_supprimer.Size = New System.Drawing.Size(65, 23)
        Me.btn_supprimer.TabIndex = 10
        Me.btn_supprimer.Text = "Effacer"
        Me.btn_supprimer.UseVisualStyleBackColor = True
        '
        'txt_Proc
        '
        Me.txt_Proc.Location = New System.Drawing.Point(6, 168)
        Me.txt_Proc.Name = "txt_Proc"
        Me.txt_Proc.Size = New System.Drawing.Size(136, 20)
        Me.txt_Proc.TabIndex = 11
        '
        'chk_autostart
        '
        Me.chk_autostart.AutoSize = True
        Me.chk_autostart.Location = New System.Drawing.Point(12, 12)
        Me.chk_autostart.Name = "chk_autostart"
        Me.chk_autostart.Size = New System.Drawing.Size(140, 17)
        Me.chk_autostart.TabIndex = 12
        Me.chk_autostart.Text = "Démarrage Automatique"
        Me.chk_autostart.UseVisualStyleBackColor = True
        '
        'GB_Process
        '
        Me.GB_Process.Controls.Add(Me.Label_Process)
        Me.GB_Process.Controls.Add(Me.btn_supprimer)
        Me.GB_Process.Controls.Add(Me.LV_Proc)
        Me.GB_Process.Controls.Add(Me.txt_Proc)
        Me.GB_Process.Controls.Add(Me.btn_ajouter)
        Me.GB_Process.Location = New System.Drawing.Point(12, 58)
        Me.GB_Process.Name = "GB_Process"
        Me.GB_Process.Size = New System.Drawing.Size(386, 227)
        Me.GB_Process.TabIndex = 13
        Me.GB_Process.TabStop = False
        Me.GB_Process.Text = "Processus"
        '
        'Label_Process
        '
        Me.Label_Process.BackColor = System.Drawing.SystemColors.Control
        Me.Label_Process.Location = New System.Drawing.Point(148, 17)
        Me.Label_Process.Name = "Label_Process"
        Me.Label_Process.Size = New System.Drawing.Size(232, 200)
        Me.Label_Process.TabIndex = 14
        '
        'chk_icone
        '
        Me.chk_icone.AutoSize = True
        Me.chk_icone.Location = New System.Drawing.Point(12, 35)
        Me.chk_icone.Name = "chk_icone"
        Me.chk_icone.Size = New System.Drawing.Size(205, 17)
        Me.chk_icone.TabIndex = 14
        Me.chk_icone.Text = "Afficher icône dans la barre de tâches"
        Me.chk_icone.UseVisualStyleBackColor = True
        '
        'Form3
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(409, 327)
        Me.Controls.Add(Me.chk_icone)
        Me.Controls.Add(Me.GB_Process)
        Me.Controls.Add(Me.chk_autostart)
        Me.Controls.Add(Me.btn_quitter)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form3"
        Me.Text = "Options"
        Me.GB_Process.ResumeLayout(False)
        Me.GB_Process.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LV_Proc As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btn_quitter As System.Windows.Forms.Button
    Friend WithEvents btn_ajouter As System.Windows.Forms.Button
    Friend WithEvents btn_supprimer As System.Windows.Forms.Button
    Friend WithEvents txt_Proc As System.Windows.Forms.TextBox
    Friend WithEvents chk_autostart As System.Windows.Forms.CheckBox
    Friend WithEvents GB_Process As System.Windows.Forms.GroupBox
    Friend WithEvents Label_Process As System.Windows.Forms.Label
    Friend WithEvents chk_icone As System.Windows.Forms.CheckBox
End Class
