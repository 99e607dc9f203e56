'************************************************************************************************
' Stand-in for the DataDynamics.ActiveReports report engine, a commercial product that no package
' registry serves. It is not the engine: it holds only what MT0713 calls, reads the stand-in's own
' plain XML layout, runs a report through DataInitialize and FetchData, lays its sections out in
' pages and renders the document as plain text. No fonts, drawing, printer or viewer.
'************************************************************************************************

''' <summary>
''' A report: loads its layout, runs it row by row and keeps the document that the run makes.
''' </summary>
Public Class ActiveReport

    Public Class FetchEventArgs
        Inherits EventArgs
        Public EOF As Boolean
    End Class

    Public Event DataInitialize(ByVal sender As Object, ByVal e As EventArgs)
    Public Event FetchData(ByVal sender As Object, ByVal eArgs As FetchEventArgs)

    Public ReadOnly Property Sections As New SectionCollection
    Public ReadOnly Property Fields As New FieldCollection
    Public ReadOnly Property Document As New Document

    '印刷可能な高さ(インチ)
    Private msngPrintHeight As Single
    '開いているページ(セクションを印刷するときに開く)と、その使用済みの高さ
    Private mobjPage As List(Of PrintedSection)
    Private msngUsed As Single
    '総ページ数を後で入れるテキスト
    Private mlstTotalPages As New List(Of PrintedControl)

    ''' <summary>
    ''' Reads the layout from the manifest resource of that name in the type's assembly: the
    ''' sections in file order, each with its controls in file order, each element naming the
    ''' class to make and each attribute a property to set.
    ''' </summary>
    Public Sub LoadLayout(ByVal objType As Type, ByVal strName As String)
        Dim xmlLayout As New Xml.XmlDocument
        Using stmLayout As IO.Stream = objType.Assembly.GetManifestResourceStream(strName)
            xmlLayout.Load(stmLayout)
        End Using
        msngPrintHeight = Single.Parse(xmlLayout.DocumentElement.GetAttribute("PrintHeight"), Globalization.CultureInfo.InvariantCulture)
        For Each xmlSection As Xml.XmlElement In xmlLayout.DocumentElement.SelectNodes("*")
            Dim objSection As Section = CType(Create(xmlSection), Section)
            objSection.mobjDocument = Document
            For Each xmlControl As Xml.XmlElement In xmlSection.SelectNodes("*")
                objSection.Controls.Add(CType(Create(xmlControl), ARControl))
            Next
            Sections.Add(objSection)
        Next
    End Sub

    Private Shared Function Create(ByVal xmlElement As Xml.XmlElement) As Object
        Dim obj As Object = Activator.CreateInstance(GetType(ActiveReport).Assembly.GetType("DataDynamics.ActiveReports." & xmlElement.Name, True))
        For Each xmlAttribute As Xml.XmlAttribute In xmlElement.Attributes
            Dim prpMember As Reflection.PropertyInfo = obj.GetType.GetProperty(xmlAttribute.Name)
            If prpMember.PropertyType.IsEnum Then
                prpMember.SetValue(obj, [Enum].Parse(prpMember.PropertyType, xmlAttribute.Value), Nothing)
            Else
                prpMember.SetValue(obj, Convert.ChangeType(xmlAttribute.Value, prpMember.PropertyType, Globalization.CultureInfo.InvariantCulture), Nothing)
            End If
        Next
        Return obj
    End Function

    ''' <summary>
    ''' Raises DataInitialize, then FetchData until EOF. Group headers group on their DataField,
    ''' nested in layout order, and pair with the footers in the reverse places. For each row the
    ''' footers of the groups that end print with the ended group's values, then the headers of
    ''' the groups that start, then the detail.
    ''' </summary>
    Public Sub Run()
        Dim lstHeaders As List(Of GroupHeader) = Sections.OfType(Of GroupHeader).ToList
        Dim lstFooters As List(Of GroupFooter) = Sections.OfType(Of GroupFooter).Reverse.ToList
        Dim objDetail As Detail = Sections.OfType(Of Detail).First
        Dim lstSums As List(Of TextBox) = Sections.SelectMany(Function(s) s.Controls).OfType(Of TextBox).Where(Function(t) t.SummaryType = SummaryType.SubTotal).ToList
        Dim dicLast As Dictionary(Of String, Object) = Nothing
        Dim intLevel As Integer

        RaiseEvent DataInitialize(Me, EventArgs.Empty)
        Do
            Dim eArgs As New FetchEventArgs
            RaiseEvent FetchData(Me, eArgs)
            If eArgs.EOF Then Exit Do
            Dim dicRow As Dictionary(Of String, Object) = Fields.ToDictionary(Function(f) f.Key, Function(f) f.Value.Value)
            intLevel = 0
            If dicLast IsNot Nothing Then
                intLevel = lstHeaders.FindIndex(Function(h) Not Equals(dicLast(h.DataField), dicRow(h.DataField)))
                If intLevel < 0 Then intLevel = lstHeaders.Count
                EndGroups(intLevel, dicLast, lstHeaders, lstFooters, lstSums)
            End If
            For intI As Integer = intLevel To lstHeaders.Count - 1
                PrintSection(lstHeaders(intI), dicRow)
            Next
            For Each txtSum As TextBox In lstSums
                txtSum.mdecSum += CDec(dicRow(txtSum.DataField))
            Next
            PrintSection(objDetail, dicRow)
            dicLast = dicRow
        Loop
        If dicLast IsNot Nothing Then
            EndGroups(0, dicLast, lstHeaders, lstFooters, lstSums)
            ClosePage(dicLast)
        End If
        For Each objControl As PrintedControl In mlstTotalPages
            objControl.Text = CStr(Document.Pages.Count)
        Next
    End Sub

    '内側のグループから順にフッターを印刷し、そのグループの小計を0に戻す
    Private Sub EndGroups(ByVal intLevel As Integer, ByVal dicLast As Dictionary(Of String, Object), ByVal lstHeaders As List(Of GroupHeader), ByVal lstFooters As List(Of GroupFooter), ByVal lstSums As List(Of TextBox))
        For intI As Integer = lstHeaders.Count - 1 To intLevel Step -1
            PrintSection(lstFooters(intI), dicLast)
            For Each txtSum As TextBox In lstSums
                If txtSum.SummaryGroup = lstHeaders(intI).Name Then txtSum.mdecSum = 0
            Next
        Next
    End Sub

    '改ページが要るときは前のページを閉じ、ページを開いてからセクションを印刷する
    Private Sub PrintSection(ByVal objSection As Section, ByVal dicRow As Dictionary(Of String, Object))
        If Not objSection.Visible Then Exit Sub
        Dim objHeader As GroupHeader = TryCast(objSection, GroupHeader)
        Dim sngFooter As Single = Sections.OfType(Of PageFooter).Where(Function(s) s.Visible).Sum(Function(s) s.Height)
        If mobjPage IsNot Nothing AndAlso
                ((objHeader IsNot Nothing AndAlso objHeader.NewPage = NewPage.Before) OrElse msngUsed + objSection.Height > msngPrintHeight - sngFooter) Then
            ClosePage(dicRow)
        End If
        If mobjPage Is Nothing Then
            mobjPage = New List(Of PrintedSection)
            Document.Pages.Add(mobjPage)
            msngUsed = 0
            For Each objPageHeader As PageHeader In Sections.OfType(Of PageHeader).Where(Function(s) s.Visible)
                Record(objPageHeader, dicRow)
            Next
        End If
        Record(objSection, dicRow)
    End Sub

    Private Sub ClosePage(ByVal dicRow As Dictionary(Of String, Object))
        For Each objPageFooter As PageFooter In Sections.OfType(Of PageFooter).Where(Function(s) s.Visible)
            Record(objPageFooter, dicRow)
        Next
        mobjPage = Nothing
    End Sub

    ''' <summary>
    ''' Binds the section's controls, runs its Format event and records the visible controls
    ''' that lie within its height.
    ''' </summary>
    Private Sub Record(ByVal objSection As Section, ByVal dicRow As Dictionary(Of String, Object))
        For Each objControl As ARControl In objSection.Controls
            Dim txtBox As TextBox = TryCast(objControl, TextBox)
            If txtBox IsNot Nothing AndAlso txtBox.SummaryType = SummaryType.SubTotal Then
                txtBox.Text = txtBox.mdecSum.ToString(txtBox.OutputFormat)
            ElseIf txtBox IsNot Nothing AndAlso txtBox.SummaryType = SummaryType.PageCount Then
                txtBox.Text = CStr(Document.Pages.Count)
            ElseIf objControl.DataField <> "" Then
                objControl.Text = CStr(dicRow(objControl.DataField))
            End If
        Next
        objSection.OnFormat()
        Dim objPrinted As New PrintedSection With {.Name = objSection.Name, .BackColor = objSection.BackColor}
        For Each objControl As ARControl In objSection.Controls.Where(Function(c) c.Visible AndAlso c.Top < objSection.Height)
            Dim objItem As New PrintedControl With {.Text = objControl.Text, .Left = objControl.Left, .Top = objControl.Top}
            Dim txtBox As TextBox = TryCast(objControl, TextBox)
            If txtBox IsNot Nothing AndAlso txtBox.SummaryType = SummaryType.PageCount AndAlso txtBox.SummaryRunning = SummaryRunning.None Then
                mlstTotalPages.Add(objItem)
            End If
            objPrinted.Controls.Add(objItem)
        Next
        mobjPage.Add(objPrinted)
        msngUsed += objSection.Height
    End Sub

End Class

Public Class SectionCollection
    Inherits ObjectModel.KeyedCollection(Of String, Section)

    Protected Overrides Function GetKeyForItem(ByVal item As Section) As String
        Return item.Name
    End Function
End Class

Public Class FieldCollection
    Inherits Dictionary(Of String, Field)

    Public Overloads Sub Add(ByVal strName As String)
        Add(strName, New Field)
    End Sub
End Class

Public Class Field
    Public Property Value As Object
End Class

''' <summary>
''' What a run printed: its pages, each a list of the sections recorded on it, and the
''' bookmarks with their page numbers. It renders as plain text.
''' </summary>
Public Class Document
    Friend ReadOnly Property Pages As New List(Of List(Of PrintedSection))
    Friend ReadOnly Property Bookmarks As New List(Of Tuple(Of String, Integer))

    ''' <summary>
    ''' Each page under its number; each section that printed anything under its name and
    ''' BackColor, a line of its controls for each Top, by Left; the bookmarks at the end.
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim sbText As New Text.StringBuilder
        For intPage As Integer = 1 To Pages.Count
            sbText.AppendLine("=== Page " & intPage & " ===")
            For Each objSection As PrintedSection In Pages(intPage - 1).Where(Function(s) s.Controls.Count > 0)
                sbText.AppendLine("[" & objSection.Name & If(objSection.BackColor.IsEmpty, "", " " & objSection.BackColor.Name) & "]")
                For Each grpLine In objSection.Controls.OrderBy(Function(c) c.Top).ThenBy(Function(c) c.Left).GroupBy(Function(c) c.Top)
                    sbText.AppendLine(String.Join(" | ", grpLine.Select(Function(c) c.Text)))
                Next
            Next
        Next
        sbText.AppendLine("=== Bookmarks ===")
        For Each objBookmark As Tuple(Of String, Integer) In Bookmarks
            sbText.AppendLine(objBookmark.Item1 & " (page " & objBookmark.Item2 & ")")
        Next
        Return sbText.ToString
    End Function
End Class

Friend Class PrintedSection
    Public Name As String
    Public BackColor As System.Drawing.Color
    Public Controls As New List(Of PrintedControl)
End Class

Friend Class PrintedControl
    Public Text As String
    Public Left As Single
    Public Top As Single
End Class
