Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

' Drives Form1 as a user does: its message boxes are modal, so a timer dismisses each and records its text.
' All tests sit in one class, so xunit runs them one after another on the one UI thread.
Public Class Form1Tests
    Private Const FileName As String = "d:\test_vb.xls"

    ' Runs an action on the form and returns the text of every message box that it showed.
    Private Shared Function BoxesShownBy(ByVal action As Action) As List(Of String)
        Dim shown As New List(Of String)
        Using timer As New Timer With {.Interval = 50}
            AddHandler timer.Tick,
                Sub()
                    For Each box As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                        Dim text As FieldInfo = box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                        If text IsNot Nothing Then
                            shown.Add(CStr(text.GetValue(box)))
                            box.Close()
                        End If
                    Next
                End Sub
            timer.Start()
            action()
        End Using
        Return shown
    End Function

    Private Shared Function Click(ByVal form As Form1, ByVal button As String) As List(Of String)
        Return BoxesShownBy(Sub() DirectCast(form.Controls(button), Button).PerformClick())
    End Function

    Private Shared Function IsFree() As Boolean
        Try
            File.Open(FileName, FileMode.Open, FileAccess.Write).Dispose()
            Return True
        Catch ex As IOException
            Return False
        End Try
    End Function

    ' Shows a new Form1 with d:\test_vb.xls present or absent, runs the test, then closes the form and removes the file.
    Private Shared Sub WithForm(ByVal filePresent As Boolean, ByVal test As Action(Of Form1))
        If filePresent Then File.WriteAllText(FileName, "")
        Dim form As New Form1
        Try
            form.Show()
            test(form)
        Finally
            form.Close()
            File.Delete(FileName)
        End Try
    End Sub

    <Fact>
    Public Sub OpenFile_OpensAndHoldsTheFile_OrShowsTheErrorWhenItIsMissing()
        WithForm(True,
            Sub(form)
                Assert.Equal({"Файл открыт успешно"}, Click(form, "btn_OpenFile"))
                Assert.False(IsFree())
            End Sub)
        WithForm(False,
            Sub(form)
                Dim box As String = Assert.Single(Click(form, "btn_OpenFile"))
                Dim lines As String() = box.Split({vbCrLf}, StringSplitOptions.None)
                Assert.Equal(GetType(FileStream).Assembly.GetName().Name, lines(0))
                Assert.Contains(FileName, lines(1))
            End Sub)
    End Sub

    <Fact>
    Public Sub CloseFile_ReleasesTheOpenFile_AndIsSilentWhenNoneIsOpen()
        WithForm(True,
            Sub(form)
                Click(form, "btn_OpenFile")
                Assert.Equal({"Файл закрыт успешно"}, Click(form, "btn_CloseFile"))
                Assert.True(IsFree())
            End Sub)
        WithForm(False, Sub(form) Assert.Empty(Click(form, "btn_CloseFile")))
    End Sub

    <Fact>
    Public Sub ShowHideExcel_ButtonNamesTheNextAction()
        WithForm(False,
            Sub(form)
                Dim button As Control = form.Controls("btn_ShowHideExcel")
                Click(form, button.Name)
                Assert.Equal("Скрыть Excel", button.Text)
                Click(form, button.Name)
                Assert.Equal("Показать Excel", button.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub ClosingTheWindow_QuitsExcel_AndFreesTheOpenFile()
        WithForm(True,
            Sub(form)
                Click(form, "btn_OpenFile")
                Assert.Empty(BoxesShownBy(AddressOf form.Close))
                Assert.True(IsFree())
            End Sub)
    End Sub
End Class
