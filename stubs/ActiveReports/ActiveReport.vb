' ActiveReports エンジンの代替品（スタンドイン）です。本物のエンジンではありません。
' Stand-in for the ActiveReports engine: it loads the rpx layout, runs the report's events, groups,
' sums and pages its sections, and records each printed section as one line of text in Document.
' No viewer, printer, export or height layout.

Namespace DataDynamics.ActiveReports

    Public Enum SummaryRunning
        None
        Group
        All
    End Enum

    Public Class ActiveReport

        Public Class FetchEventArgs
            Inherits EventArgs
            Public EOF As Boolean
        End Class

        ''' <summary>
        ''' Only these two report events exist here. ActiveReports also raises ReportStart,
        ''' ReportEnd and NoData, which this stub never raises.
        ''' </summary>
        Public Event DataInitialize(ByVal sender As Object, ByVal e As EventArgs)
        Public Event FetchData(ByVal sender As Object, ByVal eArgs As FetchEventArgs)

        Public ReadOnly Sections As New SectionCollection
        Public ReadOnly Fields As New FieldCollection
        Public ReadOnly Document As New Global.DataDynamics.ActiveReports.Document.SectionDocument

        Private mobjPage As Global.DataDynamics.ActiveReports.Document.Page
        Private mblnBody As Boolean

        ''' <summary>
        ''' Builds the sections and controls from the embedded rpx of that name in the type's assembly.
        ''' Positions in the layout are in twips; Left is kept in inches.
        ''' </summary>
        Public Sub LoadLayout(ByVal objType As Type, ByVal strName As String)
            Dim objStream As IO.Stream = objType.Assembly.GetManifestResourceStream(strName)
            If objStream Is Nothing Then Throw New ArgumentException("レイアウトがありません : " & strName)
            Dim objXml As New XmlDocument
            Using objStream
                objXml.Load(objStream)
            End Using

            For Each objSecNode As XmlElement In objXml.SelectNodes("/ActiveReportsLayout/Sections/Section")
                Dim objSec As Section
                Select Case objSecNode.GetAttribute("Type")
                    Case "ReportHeader" : objSec = New ReportHeader
                    Case "PageHeader" : objSec = New PageHeader
                    Case "GroupHeader" : objSec = New GroupHeader
                    Case "Detail" : objSec = New Detail
                    Case "GroupFooter" : objSec = New GroupFooter
                    Case "PageFooter" : objSec = New PageFooter
                    Case "ReportFooter" : objSec = New ReportFooter
                    Case Else : Throw New NotSupportedException(objSecNode.GetAttribute("Type"))
                End Select
                objSec.Name = objSecNode.GetAttribute("Name")
                objSec.DataField = objSecNode.GetAttribute("DataField")
                ' Only Before starts a page here. In ActiveReports NewPage can also be After or
                ' BeforeAfter, which this stub treats as no break.
                objSec.NewPage = (objSecNode.GetAttribute("NewPage") = "Before")
                objSec.mobjReport = Me

                For Each objCtlNode As XmlElement In objSecNode.SelectNodes("Control")
                    Dim objCtl As ARControl
                    Select Case objCtlNode.GetAttribute("Type")
                        Case "AR.Label" : objCtl = New Label
                        Case "AR.Field"
                            Dim objTxt As New TextBox
                            ' In this stub only SubTotal and PageCount do anything, and a SubTotal
                            ' always sums. ActiveReports also has GrandTotal and PageTotal and a
                            ' SummaryFunc such as Count or Avg, none of which this stub reads.
                            objTxt.SummaryType = objCtlNode.GetAttribute("SummaryType")
                            objTxt.SummaryGroup = objCtlNode.GetAttribute("SummaryGroup")
                            If objCtlNode.HasAttribute("SummaryRunning") Then
                                objTxt.SummaryRunning = CType([Enum].Parse(GetType(SummaryRunning), objCtlNode.GetAttribute("SummaryRunning")), SummaryRunning)
                            End If
                            objTxt.OutputFormat = objCtlNode.GetAttribute("OutputFormat")
                            objCtl = objTxt
                        Case "AR.Line" : objCtl = New Line
                        Case Else : Throw New NotSupportedException(objCtlNode.GetAttribute("Type"))
                    End Select
                    objCtl.Name = objCtlNode.GetAttribute("Name")
                    objCtl.DataField = objCtlNode.GetAttribute("DataField")
                    objCtl.Text = objCtlNode.GetAttribute("Text")
                    objCtl.Visible = (objCtlNode.GetAttribute("Visible") <> "0")
                    If objCtlNode.HasAttribute("Left") Then objCtl.Left = CSng(Val(objCtlNode.GetAttribute("Left")) / 1440)
                    objSec.Controls.Add(objCtl)
                Next
                Sections.Add(objSec)
            Next
        End Sub

        ''' <summary>
        ''' DataInitialize once, then FetchData until EOF. Group headers start where their field, or an
        ''' outer group's, changes; the footers of the groups that ended print first, the inner first.
        ''' </summary>
        Public Sub Run()
            Dim lstHeader As New List(Of Section)
            Dim lstFooter As New List(Of Section)
            For Each objSec As Section In Sections
                If TypeOf objSec Is GroupHeader Then lstHeader.Add(objSec)
                ' The first footer after Detail closes the innermost header.
                If TypeOf objSec Is GroupFooter Then lstFooter.Insert(0, objSec)
            Next
            Dim strKey(lstHeader.Count) As String
            Dim blnFirst As Boolean = True
            Dim intK As Integer

            RaiseEvent DataInitialize(Me, EventArgs.Empty)
            Do
                Dim objArgs As New FetchEventArgs
                RaiseEvent FetchData(Me, objArgs)
                If objArgs.EOF Then Exit Do

                Dim intBreak As Integer = lstHeader.Count
                For intK = lstHeader.Count - 1 To 0 Step -1
                    Dim strNew As String = ""
                    If lstHeader(intK).DataField <> "" Then strNew = Convert.ToString(Fields(lstHeader(intK).DataField).Value)
                    If blnFirst OrElse strNew <> strKey(intK) Then intBreak = intK
                    strKey(intK) = strNew
                Next
                If Not blnFirst Then
                    For intK = Math.Min(lstFooter.Count, lstHeader.Count) - 1 To intBreak Step -1
                        subPrint(lstFooter(intK))
                    Next
                End If

                subBind()
                If blnFirst Then subPrint(FirstOf(Of ReportHeader)())
                For intK = intBreak To lstHeader.Count - 1
                    For Each objTxt As TextBox In AllTextBoxes()
                        If objTxt.SummaryType = "SubTotal" AndAlso objTxt.SummaryGroup = lstHeader(intK).Name Then objTxt.mdecSum = 0
                    Next
                    subPrint(lstHeader(intK))
                Next
                ' Rows count in the sums whether Detail prints or not.
                For Each objTxt As TextBox In AllTextBoxes()
                    If objTxt.SummaryType = "SubTotal" Then
                        Dim decValue As Decimal
                        Decimal.TryParse(Convert.ToString(Fields(objTxt.DataField).Value), NumberStyles.Number, CultureInfo.CurrentCulture, decValue)
                        objTxt.mdecSum += decValue
                    End If
                Next
                subPrint(FirstOf(Of Detail)())
                blnFirst = False
            Loop

            If blnFirst Then
                subPrint(FirstOf(Of ReportHeader)())
            Else
                For intK = lstFooter.Count - 1 To 0 Step -1
                    subPrint(lstFooter(intK))
                Next
            End If
            subPrint(FirstOf(Of ReportFooter)())
            subEndPage()

            ' The total page count is known only now.
            For Each objPage In Document.Pages
                For Each lstCell As List(Of Object) In objPage.mlstCell
                    Dim lstText As New List(Of String)
                    For Each objCell As Object In lstCell.Skip(1)
                        Dim objTxt As TextBox = TryCast(objCell, TextBox)
                        If objTxt IsNot Nothing Then objCell = Format(Document.Pages.Count, objTxt.OutputFormat)
                        If CStr(objCell) <> "" Then lstText.Add(CStr(objCell))
                    Next
                    objPage.Lines.Add(CStr(lstCell(0)) & String.Join(" | ", lstText))
                Next
            Next
        End Sub

        Private Function FirstOf(Of T As Section)() As Section
            Return Sections.OfType(Of T)().FirstOrDefault()
        End Function

        Private Function AllTextBoxes() As IEnumerable(Of TextBox)
            Return Sections.SelectMany(Function(objSec) objSec.Controls).OfType(Of TextBox)()
        End Function

        ''' <summary>Gives every bound control the text of its field; summaries keep their own.</summary>
        Private Sub subBind()
            For Each objSec As Section In Sections
                For Each objCtl As ARControl In objSec.Controls
                    Dim objTxt As TextBox = TryCast(objCtl, TextBox)
                    If objCtl.DataField = "" OrElse Not Fields.Contains(objCtl.DataField) Then Continue For
                    If objTxt IsNot Nothing AndAlso objTxt.SummaryType <> "" Then Continue For
                    objCtl.Text = Convert.ToString(Fields(objCtl.DataField).Value)
                Next
            Next
        End Sub

        ''' <summary>
        ''' Raises Format, then records the section as one line while it is Visible. A section without
        ''' controls prints nothing.
        ''' </summary>
        Private Sub subPrint(ByVal objSec As Section)
            If objSec Is Nothing Then Exit Sub
            ' Only Format is raised. ActiveReports also raises BeforePrint and AfterPrint for each
            ' section, which this stub never does.
            objSec.OnFormat()
            If Not objSec.Visible OrElse objSec.Controls.Count = 0 Then Exit Sub
            If objSec.NewPage AndAlso mblnBody Then subEndPage()
            If mobjPage Is Nothing Then subStartPage()
            subAddLine(objSec)
            mblnBody = True
        End Sub

        Private Sub subStartPage()
            mobjPage = New Global.DataDynamics.ActiveReports.Document.Page
            Document.Pages.Add(mobjPage)
            mblnBody = False
            Dim objSec As Section = FirstOf(Of PageHeader)()
            If objSec Is Nothing Then Exit Sub
            objSec.OnFormat()
            If objSec.Visible Then subAddLine(objSec)
        End Sub

        Private Sub subEndPage()
            If mobjPage Is Nothing Then Exit Sub
            Dim objSec As Section = FirstOf(Of PageFooter)()
            If objSec IsNot Nothing Then
                objSec.OnFormat()
                If objSec.Visible Then subAddLine(objSec)
            End If
            mobjPage = Nothing
        End Sub

        Private Sub subAddLine(ByVal objSec As Section)
            If objSec.Controls.Count = 0 Then Exit Sub
            Dim lstCell As New List(Of Object)
            lstCell.Add(If(objSec.BackColor.IsEmpty, "", "[" & objSec.BackColor.Name & "] "))
            For Each objCtl As ARControl In objSec.Controls
                If TypeOf objCtl Is Line OrElse Not objCtl.Visible Then Continue For
                Dim objTxt As TextBox = TryCast(objCtl, TextBox)
                If objTxt IsNot Nothing AndAlso objTxt.SummaryType = "PageCount" Then
                    If objTxt.SummaryRunning = SummaryRunning.None Then
                        lstCell.Add(objTxt)
                        Continue For
                    End If
                    objTxt.Text = Format(Document.Pages.Count, objTxt.OutputFormat)
                ElseIf objTxt IsNot Nothing AndAlso objTxt.SummaryType = "SubTotal" Then
                    objTxt.Text = Format(objTxt.mdecSum, objTxt.OutputFormat)
                End If
                lstCell.Add(objCtl.Text)
            Next
            mobjPage.mlstCell.Add(lstCell)
        End Sub

    End Class

    Public Class SectionCollection
        Inherits KeyedCollection(Of String, Section)
        Protected Overrides Function GetKeyForItem(ByVal objSec As Section) As String
            Return objSec.Name
        End Function
    End Class

    Public Class Field
        Friend Name As String
        Public Value As Object
    End Class

    Public Class FieldCollection
        Inherits KeyedCollection(Of String, Field)
        ''' <summary>A name that is already there keeps its one field and value.</summary>
        Public Overloads Sub Add(ByVal strName As String)
            If Not Contains(strName) Then Add(New Field With {.Name = strName})
        End Sub
        Protected Overrides Function GetKeyForItem(ByVal objField As Field) As String
            Return objField.Name
        End Function
    End Class

    Public MustInherit Class Section
        Public Event Format(ByVal sender As Object, ByVal e As EventArgs)
        Public ReadOnly Controls As New List(Of ARControl)
        Public Visible As Boolean = True
        Public BackColor As Color
        Friend Name As String
        Friend DataField As String
        Friend NewPage As Boolean
        Friend mobjReport As ActiveReport

        Friend Sub OnFormat()
            RaiseEvent Format(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class ReportHeader : Inherits Section : End Class
    Public Class PageHeader : Inherits Section : End Class
    Public Class GroupHeader : Inherits Section : End Class
    Public Class GroupFooter : Inherits Section : End Class
    Public Class PageFooter : Inherits Section : End Class
    Public Class ReportFooter : Inherits Section : End Class

    Public Class Detail
        Inherits Section
        Public Sub AddBookmark(ByVal strText As String)
            mobjReport.Document.Bookmarks.Add(New Global.DataDynamics.ActiveReports.Document.Bookmark With {
                .Label = strText, .PageNumber = mobjReport.Document.Pages.Count})
        End Sub
    End Class

    Public MustInherit Class ARControl
        Friend Name As String
        Friend DataField As String
        Public Text As String
        Public Visible As Boolean = True
        ''' <summary>Inches from the section's left edge.</summary>
        Public Left As Single
    End Class

    Public Class Label : Inherits ARControl : End Class
    Public Class Line : Inherits ARControl : End Class

    Public Class TextBox
        Inherits ARControl
        Public SummaryRunning As SummaryRunning
        Friend SummaryType As String
        Friend SummaryGroup As String
        Friend OutputFormat As String
        Friend mdecSum As Decimal
    End Class

End Namespace

Namespace DataDynamics.ActiveReports.Document

    Public Class SectionDocument
        Public ReadOnly Pages As New List(Of Page)
        Public ReadOnly Bookmarks As New List(Of Bookmark)
    End Class

    ''' <summary>One line for each printed section; a shaded one starts with its colour in brackets.</summary>
    Public Class Page
        Public ReadOnly Lines As New List(Of String)
        Friend ReadOnly mlstCell As New List(Of List(Of Object))
    End Class

    Public Class Bookmark
        Public Label As String
        Public PageNumber As Integer
    End Class

End Namespace
