<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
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

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btn_OpenFile = New System.Windows.Forms.Button
        Me.btn_CloseFile = New System.Windows.Forms.Button
        Me.btn_ShowHideExcel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'btn_OpenFile
        '
        Me.btn_OpenFile.Location = New System.Drawing.Point(12, 12)
        Me.btn_OpenFile.Name = "btn_OpenFile"
        Me.btn_OpenFile.Size = New System.Drawing.Size(120, 23)
        Me.btn_OpenFile.TabIndex = 0
        Me.btn_OpenFile.Text = "Открыть xls файл"
        Me.btn_OpenFile.UseVisualStyleBackColor = True
        '
        'btn_CloseFile
        '
        Me.btn_CloseFile.Location = New System.Drawing.Point(152, 12)
        Me.btn_CloseFile.Name = "btn_CloseFile"
        Me.btn_CloseFile.Size = New System.Drawing.Size(120, 23)
        Me.btn_CloseFile.TabIndex = 1
        Me.btn_CloseFile.Text = "Закрыть xls файл"
        Me.btn_CloseFile.UseVisualStyleBackColor = True
        '
        'btn_ShowHideExcel
        '
        Me.btn_ShowHideExcel.Location = New System.Drawing.Point(12, 227)
        Me.btn_ShowHideExcel.Name = "btn_ShowHideExcel"
        Me.btn_ShowHideExcel.Size = New System.Drawing.Size(260, 23)
        Me.btn_ShowHideExcel.TabIndex = 2
        Me.btn_ShowHideExcel.Text = "Показать Excel"
        Me.btn_ShowHideExcel.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 262)
        Me.Controls.Add(Me.btn_ShowHideExcel)
        Me.Controls.Add(Me.btn_CloseFile)
        Me.Controls.Add(Me.btn_OpenFile)
        Me.Name = "Form1"
        Me.Text = "Form1"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btn_OpenFile As System.Windows.Forms.Button
    Friend WithEvents btn_CloseFile As System.Windows.Forms.Button
    Friend WithEvents btn_ShowHideExcel As System.Windows.Forms.Button

End Class
