'************************************************************************************************
' Stand-in for the sections of the DataDynamics.ActiveReports report engine (see ActiveReport.vb):
' the members that MT0713 calls, and what the stand-in's run needs of them.
'************************************************************************************************

Public MustInherit Class Section
    Public Event Format(ByVal sender As Object, ByVal e As EventArgs)

    Public Property Name As String
    Public Property Height As Single
    Public Property Visible As Boolean = True
    Public Property BackColor As System.Drawing.Color
    Public ReadOnly Property Controls As New List(Of ARControl)
    Friend mobjDocument As Document

    Friend Sub OnFormat()
        RaiseEvent Format(Me, EventArgs.Empty)
    End Sub
End Class

Public Class PageHeader
    Inherits Section
End Class

Public Class PageFooter
    Inherits Section
End Class

Public Class GroupHeader
    Inherits Section
    Public Property DataField As String
    Public Property NewPage As NewPage
End Class

Public Class GroupFooter
    Inherits Section
End Class

Public Class Detail
    Inherits Section

    ''' <summary>Keeps the text (a backslash separates levels) with the current page number.</summary>
    Public Sub AddBookmark(ByVal strText As String)
        mobjDocument.Bookmarks.Add(Tuple.Create(strText, mobjDocument.Pages.Count))
    End Sub
End Class

Public Enum NewPage
    None
    Before
End Enum
