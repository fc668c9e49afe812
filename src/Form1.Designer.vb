<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ListView2 = New System.Windows.Forms.ListView()
        Me.Parcourir = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GetFilms = New System.Windows.Forms.Button()
        Me.ToLV = New System.Windows.Forms.Button()
        Me.ExtractInfos = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'ListView1
        '
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Location = New System.Drawing.Point(4, 31)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(727, 298)
        Me.ListView1.TabIndex = 0
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'ListView2
        '
        Me.ListView2.Location = New System.Drawing.Point(4, 335)
        Me.ListView2.Name = "ListView2"
        Me.ListView2.Size = New System.Drawing.Size(727, 96)
        Me.ListView2.TabIndex = 1
        Me.ListView2.UseCompatibleStateImageBehavior = False
        '
        'Parcourir
        '
        Me.Parcourir.Location = New System.Drawing.Point(291, 2)
        Me.Parcourir.Name = "Parcourir"
        Me.Parcourir.Size = New System.Drawing.Size(75, 23)
        Me.Parcourir.TabIndex = 2
        Me.Parcourir.Text = "Parcourir"
        Me.Parcourir.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(4, 4)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(281, 20)
        Me.TextBox1.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(683, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Label1"
        '
        'GetFilms
        '
        Me.GetFilms.Location = New System.Drawing.Point(372, 1)
        Me.GetFilms.Name = "GetFilms"
        Me.GetFilms.Size = New System.Drawing.Size(75, 23)
        Me.GetFilms.TabIndex = 5
        Me.GetFilms.Text = "GetFilms"
        Me.GetFilms.UseVisualStyleBackColor = True
        '
        'ToLV
        '
        Me.ToLV.Location = New System.Drawing.Point(453, 1)
        Me.ToLV.Name = "ToLV"
        Me.ToLV.Size = New System.Drawing.Size(75, 23)
        Me.ToLV.TabIndex = 6
        Me.ToLV.Text = "ToLV"
        Me.ToLV.UseVisualStyleBackColor = True
        '
        'ExtractInfos
        '
        Me.ExtractInfos.Location = New System.Drawing.Point(534, 2)
        Me.ExtractInfos.Name = "ExtractInfos"
        Me.ExtractInfos.Size = New System.Drawing.Size(75, 23)
        Me.ExtractInfos.TabIndex = 7
        Me.ExtractInfos.Text = "ExtractInfos"
        Me.ExtractInfos.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(734, 432)
        Me.Controls.Add(Me.ExtractInfos)
        Me.Controls.Add(Me.ToLV)
        Me.Controls.Add(Me.GetFilms)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Parcourir)
        Me.Controls.Add(Me.ListView2)
        Me.Controls.Add(Me.ListView1)
        Me.Name = "Form1"
        Me.Text = "Form1"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ListView2 As System.Windows.Forms.ListView
    Friend WithEvents Parcourir As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GetFilms As System.Windows.Forms.Button
    Friend WithEvents ToLV As System.Windows.Forms.Button
    Friend WithEvents ExtractInfos As System.Windows.Forms.Button
End Class
