' Drives one Excel instance through COM from a form. The application is created with the form,
' buttons open and close a fixed workbook and toggle Excel's visibility, and closing the form
' quits Excel. The open and close handlers share the workbook field.
Imports Microsoft.Office.Interop

Public Class Form1

    Dim ExApp As Excel.Application = New Excel.ApplicationClass
    Dim ExWB As Excel.Workbook
    Dim ExWS As Excel.Worksheet

    'Выход из Excel'я при закрытии программы
    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Suppresses Excel prompts such as save dialogs, so Quit is not held up by an unsaved
        ' workbook.
        ExApp.DisplayAlerts = False
        If Not ExWS Is Nothing Then ExWS = Nothing
        If Not ExWB Is Nothing Then ExWB = Nothing
        ExApp.Quit()
    End Sub
    Private Sub btn_OpenFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OpenFile.Click
        Try
            ExWB = ExApp.Workbooks.Open("d:\test_vb.xls")
            MsgBox("Файл открыт успешно")
        Catch ex As Exception
            ErrMsgBox(ex)
        End Try

    End Sub

    Private Sub btn_CloseFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_CloseFile.Click
        Try
            ' Closing before any successful open does nothing and shows no message.
            If Not ExWB Is Nothing Then
                ExWB.Close()
                ExWB = Nothing
                MsgBox("Файл закрыт успешно")
            End If
        Catch ex As System.Exception
            ErrMsgBox(ex)
        End Try
       
    End Sub

    Private Sub btn_ShowHideExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ShowHideExcel.Click
        ExApp.Visible = Not ExApp.Visible

        ' Reads the new state so the caption offers the opposite action.
        Select Case ExApp.Visible
            Case False
                btn_ShowHideExcel.Text = "Показать Excel"
            Case True
                btn_ShowHideExcel.Text = "Скрыть Excel"
        End Select
    End Sub

    Private Sub ErrMsgBox(ByRef ex As Exception)
        ' A null exception shows no box.
        If ex Is Nothing Then Exit Sub
        MsgBox(ex.Source + vbCrLf + ex.Message, MsgBoxStyle.Critical)
    End Sub
End Class
