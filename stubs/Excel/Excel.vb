' Stand-in for Excel's automation interface: Excel itself, a host program, can't be had here and
' there is no COM. It holds only the members that Form1 calls; a workbook holds its file open for
' reading, as Excel does, until it is closed or Excel quits.

Public Interface Application
    Property Visible As Boolean
    Property DisplayAlerts As Boolean
    ReadOnly Property Workbooks As Workbooks
    Sub Quit()
End Interface

Public Class ApplicationClass
    Implements Application

    ' Excel started by automation is hidden.
    Public Property Visible As Boolean Implements Application.Visible
    Public Property DisplayAlerts As Boolean = True Implements Application.DisplayAlerts
    Public ReadOnly Property Workbooks As New Workbooks Implements Application.Workbooks

    Public Sub Quit() Implements Application.Quit
        For Each book As Workbook In Workbooks.OpenWorkbooks.ToArray()
            book.Close()
        Next
    End Sub
End Class

Public Class Workbooks
    Friend ReadOnly OpenWorkbooks As New List(Of Workbook)

    Public Function Open(ByVal Filename As String) As Workbook
        Dim book As New Workbook(Me, New IO.FileStream(Filename, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read))
        OpenWorkbooks.Add(book)
        Return book
    End Function
End Class

Public Class Workbook
    Private ReadOnly Owner As Workbooks
    Private ReadOnly File As IO.FileStream

    Friend Sub New(ByVal owner As Workbooks, ByVal file As IO.FileStream)
        Me.Owner = owner
        Me.File = file
    End Sub

    Public Sub Close()
        File.Dispose()
        Owner.OpenWorkbooks.Remove(Me)
    End Sub
End Class

Public Interface Worksheet
End Interface
