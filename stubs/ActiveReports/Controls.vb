'************************************************************************************************
' Stand-in for the controls of the DataDynamics.ActiveReports report engine (see ActiveReport.vb):
' the members that MT0713 calls, and the layout settings that the stand-in's run reads.
'************************************************************************************************

Public MustInherit Class ARControl
    Public Property Name As String
    Public Property DataField As String
    Public Property Text As String = ""
    Public Property Left As Single
    Public Property Top As Single
    Public Property Visible As Boolean = True
End Class

Public Class Label
    Inherits ARControl
End Class

Public Class Line
    Inherits ARControl

    Public Sub New()
        Text = New String("-"c, 20)
    End Sub
End Class

''' <summary>
''' SubTotal sums its DataField over the rows of the group named by SummaryGroup; PageCount shows
''' the running page number (SummaryRunning All) or the report's total (None).
''' </summary>
Public Class TextBox
    Inherits ARControl
    Public Property SummaryType As SummaryType
    Public Property SummaryGroup As String
    Public Property SummaryRunning As SummaryRunning
    Public Property OutputFormat As String
    Friend mdecSum As Decimal
End Class

Public Enum SummaryType
    None
    SubTotal
    PageCount
End Enum

Public Enum SummaryRunning
    None
    All
End Enum
