' Stand-in for Microsoft Word's interop assembly (Microsoft.Office.Interop.Word): documents kept in
' memory, and a PrintOut that writes one line to standard output; Word cannot be had here.
Imports System.Globalization
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices

Namespace Microsoft.Office.Interop.Word

    Public Enum WdPaperTray
        wdPrinterDefaultBin = 0
        wdPrinterUpperBin = 1
        wdPrinterManualFeed = 4
    End Enum

    Public Enum WdSectionStart
        wdSectionContinuous = 0
        wdSectionNewPage = 2
    End Enum

    Public Enum WdOrientation
        wdOrientPortrait = 0
        wdOrientLandscape = 1
    End Enum

    Public Enum WdPaperSize
        wdPaperA4 = 7
        wdPaperCustom = 41
    End Enum

    Public Enum WdPrintOutRange
        wdPrintAllDocument = 0
        wdPrintCurrentPage = 2
        wdPrintFromTo = 3
    End Enum

    Public Enum WdAlertLevel
        wdAlertsNone = 0
        wdAlertsAll = -1
    End Enum

    Public Enum WdProtectionType
        wdNoProtection = -1
        wdAllowOnlyComments = 1
        wdAllowOnlyReading = 3
    End Enum

    Public Enum WdPageFit
        wdPageFitNone = 0
        wdPageFitFullPage = 1
    End Enum

    Public Enum WdCursorType
        wdCursorWait = 0
        wdCursorNormal = 2
    End Enum

    Public Class Application
        Public Event DocumentChange()
        Friend m_activeDoc As Document

        Public Sub New()
            Me.Documents = New Documents(Me)
            Me.WordBasic = New WordBasic(Me)
            Me.ProtectedViewWindows = New ProtectedViewWindows(Me)
        End Sub

        ''' <summary>
        ''' Starts as a fixed name on port Ne00:, which WordBasic lists first, while Word reports
        ''' the printer that is really active.
        ''' </summary>
        Public Property ActivePrinter As String = "Office Printer on Ne00:"
        ''' <summary>
        ''' Always 14.0 unless a caller sets it, while Word reports its own version and the property
        ''' is read-only there.
        ''' </summary>
        Public Property Version As String = "14.0"
        Public Property DisplayAlerts As WdAlertLevel = WdAlertLevel.wdAlertsAll
        Public ReadOnly Property Documents As Documents
        Public ReadOnly Property CommandBars As New Microsoft.Office.Core.CommandBars("Menu Bar")
        ' Word's old macro object, called late-bound: FilePrintSetup(Printer:=..., DoNotSetAsSysDefault:=...).
        Public ReadOnly Property WordBasic As Object
        Public ReadOnly Property ActiveWindow As New Window
        Public ReadOnly Property System As New WordSystem
        Public ReadOnly Property ProtectedViewWindows As ProtectedViewWindows

        Public ReadOnly Property ActiveDocument As Document
            Get
                If Me.m_activeDoc Is Nothing Then Throw New COMException("This command is not available because no document is open.")
                Return Me.m_activeDoc
            End Get
        End Property

        Public Function PointsToMillimeters(Points As Single) As Single
            Return Points * 25.4F / 72.0F
        End Function

        Public Function MillimetersToPoints(Millimeters As Single) As Single
            Return Millimeters * 72.0F / 25.4F
        End Function

        Friend Sub OnDocumentChange()
            ' Word ignores failures of an add-in's event handler.
            Try
                RaiseEvent DocumentChange()
            Catch ex As Exception
            End Try
        End Sub
    End Class

    Public Class WordBasic
        Private m_app As Application
        ' Printers in the order Word first met them; the index gives the port, "Ne00:" and on.
        Private m_printers As New List(Of String) From {"Office Printer"}

        Friend Sub New(app As Application)
            Me.m_app = app
        End Sub

        Public Sub FilePrintSetup(Optional Printer As Object = Nothing, Optional DoNotSetAsSysDefault As Object = Nothing)
            Dim name As String = CStr(Printer)
            If Not Me.m_printers.Contains(name) Then Me.m_printers.Add(name)
            ' Any name is accepted and its port is made up from the order in which names were
            ' first set, while Word gives the printer's real port; DoNotSetAsSysDefault is ignored
            ' here, whereas Word otherwise also changes the system default printer.
            Me.m_app.ActivePrinter = String.Format("{0} on Ne{1:00}:", name, Me.m_printers.IndexOf(name))
        End Sub
    End Class

    Public Class Window
        Public ReadOnly Property View As New View
    End Class

    Public Class View
        Public ReadOnly Property Zoom As New Zoom
    End Class

    Public Class Zoom
        Public Property Percentage As Integer = 100
        Public Property PageFit As WdPageFit = WdPageFit.wdPageFitNone
    End Class

    Public Class WordSystem
        Public Property Cursor As WdCursorType = WdCursorType.wdCursorNormal
    End Class

    Public Class ProtectedViewWindows
        Private m_app As Application
        Private m_count As Integer

        Friend Sub New(app As Application)
            Me.m_app = app
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return Me.m_count
            End Get
        End Property

        ' Opens a file in Protected View: its window becomes the active one, so ActiveDocument fails.
        Public Sub Open()
            ' Takes no file and opens no document, while Word's Open needs a file name and returns
            ' the Protected View window.
            Me.m_count += 1
            Me.m_app.m_activeDoc = Nothing
        End Sub
    End Class

    Public Class Documents
        Private m_app As Application
        Private m_list As New List(Of Document)

        Friend Sub New(app As Application)
            Me.m_app = app
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return Me.m_list.Count
            End Get
        End Property

        ' A new A4 portrait document with one section becomes the active one.
        Public Function Add() As Document
            ' Names come from the count of open documents, so a name can repeat after a Close,
            ' while Word keeps numbering upward within a session.
            Dim doc As New Document(Me.m_app, "Document" & (Me.m_list.Count + 1))
            Me.m_list.Add(doc)
            Me.m_app.m_activeDoc = doc
            Me.m_app.OnDocumentChange()
            Return doc
        End Function

        ' The document opened last before it becomes the active one, or none when it was the last.
        Friend Sub Remove(doc As Document)
            Me.m_list.Remove(doc)
            Me.m_app.m_activeDoc = If(Me.m_list.Count = 0, Nothing, Me.m_list(Me.m_list.Count - 1))
            Me.m_app.OnDocumentChange()
        End Sub
    End Class

    Public Class Document
        Private m_app As Application
        Private m_protection As WdProtectionType = WdProtectionType.wdNoProtection

        Friend Sub New(app As Application, name As String)
            Me.m_app = app
            Me.Name = name
            Me.PageSetup = New PageSetup(Me)
            Me.CommandBars = app.CommandBars
        End Sub

        Public ReadOnly Property Name As String
        Public ReadOnly Property Sections As New Sections
        ' Document-wide: setters apply to every section, getters read the first.
        Public ReadOnly Property PageSetup As PageSetup
        ' The application's, as in Word.
        Public ReadOnly Property CommandBars As Microsoft.Office.Core.CommandBars

        Public ReadOnly Property ProtectionType As WdProtectionType
            Get
                Return Me.m_protection
            End Get
        End Property

        ''' <summary>
        ''' Takes only the type and sets it even over existing protection, while Word's Protect also
        ''' takes a password and other options and fails on a document that is already protected.
        ''' </summary>
        Public Sub Protect(Type As WdProtectionType)
            Me.m_protection = Type
        End Sub

        Public Sub Close()
            ' Takes no arguments and gives no save prompt, while Word's Close accepts SaveChanges
            ' and may ask about unsaved changes.
            Me.m_app.Documents.Remove(Me)
        End Sub

        ''' <summary>
        ''' Only Range, From and To are read; copies, pages, background printing, print to file and
        ''' the other arguments have no effect here, unlike in Word.
        ''' </summary>
        Public Sub PrintOut(Optional Background As Object = Nothing, Optional Append As Object = Nothing,
                            Optional Range As Object = Nothing, Optional OutputFileName As Object = Nothing,
                            Optional [From] As Object = Nothing, Optional [To] As Object = Nothing,
                            Optional Item As Object = Nothing, Optional Copies As Object = Nothing,
                            Optional Pages As Object = Nothing, Optional PageType As Object = Nothing,
                            Optional PrintToFile As Object = Nothing, Optional Collate As Object = Nothing,
                            Optional ActivePrinterMacGX As Object = Nothing, Optional ManualDuplexPrint As Object = Nothing,
                            Optional PrintZoomColumn As Object = Nothing, Optional PrintZoomRow As Object = Nothing,
                            Optional PrintZoomPaperWidth As Object = Nothing, Optional PrintZoomPaperHeight As Object = Nothing)
            Dim secs As New List(Of String)
            For Each sec As Section In Me.Sections
                With sec.PageSetup
                    secs.Add(String.Format(CultureInfo.InvariantCulture, "{0:0.0}x{1:0.0}mm {2} trays={3}/{4}",
                        Me.m_app.PointsToMillimeters(.PageWidth), Me.m_app.PointsToMillimeters(.PageHeight),
                        .Orientation, .FirstPageTray, .OtherPagesTray))
                End With
            Next
            Dim rangeName As String = WdPrintOutRange.wdPrintAllDocument.ToString()
            If Arg(Range) <> "" Then rangeName = [Enum].ToObject(GetType(WdPrintOutRange), Range).ToString()
            Console.WriteLine("PrintOut {0} printer={1} range={2} from={3} to={4} sections=[{5}]",
                              Me.Name, Me.m_app.ActivePrinter, rangeName, Arg([From]), Arg([To]), String.Join(", ", secs))
        End Sub

        ' An argument left out or passed as Type.Missing reads as "".
        Private Shared Function Arg(value As Object) As String
            If value Is Nothing OrElse TypeOf value Is System.Reflection.Missing Then Return ""
            Return value.ToString()
        End Function
    End Class

    Public Class Sections
        Implements IEnumerable
        Private m_list As New List(Of Section) From {New Section(New PageSetup())}

        Public ReadOnly Property Count As Integer
            Get
                Return Me.m_list.Count
            End Get
        End Property

        Public ReadOnly Property First As Section
            Get
                Return Me.m_list(0)
            End Get
        End Property

        ' The new last section takes the page setup of the section before it.
        Public Function Add() As Section
            ' Always appends at the end and takes no Range or Start argument, unlike Word's
            ' Sections.Add.
            Dim sec As New Section(Me.m_list(Me.m_list.Count - 1).PageSetup.Copy())
            Me.m_list.Add(sec)
            Return sec
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Me.m_list.GetEnumerator()
        End Function
    End Class

    Public Class Section
        Friend Sub New(pageSetup As PageSetup)
            Me.PageSetup = pageSetup
        End Sub

        Public ReadOnly Property PageSetup As PageSetup
    End Class

    Public Class TextColumns
        Friend m_count As Integer = 1

        Public ReadOnly Property Count As Integer
            Get
                Return Me.m_count
            End Get
        End Property

        Public Sub SetCount(NumColumns As Integer)
            Me.m_count = NumColumns
        End Sub

        ' -1 True, 0 False, as Word reports it.
        Public Property EvenlySpaced As Integer = -1
    End Class

    ' Sizes in points. A section's page setup keeps its own values; a document's (m_doc set) reads
    ' the first section's and writes every section's. G and S look values up by property name.
    Public Class PageSetup
        Private Const A4W As Single = 595.3F, A4H As Single = 841.9F
        Private m_doc As Document
        Private m_values As New Dictionary(Of String, Object) From {
            {"PageWidth", A4W}, {"PageHeight", A4H}, {"Orientation", WdOrientation.wdOrientPortrait},
            {"LeftMargin", 72.0F}, {"RightMargin", 72.0F}, {"TopMargin", 72.0F}, {"BottomMargin", 72.0F},
            {"PaperSize", WdPaperSize.wdPaperA4}, {"SectionStart", WdSectionStart.wdSectionNewPage},
            {"FirstPageTray", WdPaperTray.wdPrinterDefaultBin}, {"OtherPagesTray", WdPaperTray.wdPrinterDefaultBin},
            {"TextColumns", New TextColumns}}

        Friend Sub New(Optional doc As Document = Nothing)
            Me.m_doc = doc
        End Sub

        Friend Function Copy() As PageSetup
            Dim ps As New PageSetup With {.m_values = New Dictionary(Of String, Object)(Me.m_values)}
            ps.m_values("TextColumns") = New TextColumns With {.m_count = Me.TextColumns.m_count, .EvenlySpaced = Me.TextColumns.EvenlySpaced}
            Return ps
        End Function

        Private Function G(<CallerMemberName> Optional name As String = Nothing) As Object
            If Me.m_doc IsNot Nothing Then Return Me.m_doc.Sections.First.PageSetup.G(name)
            Return Me.m_values(name)
        End Function

        Private Sub S(value As Object, <CallerMemberName> Optional name As String = Nothing)
            If Me.m_doc IsNot Nothing Then
                For Each sec As Section In Me.m_doc.Sections : sec.PageSetup.S(value, name) : Next
                Return
            End If
            ' As in Word, a new orientation swaps width and height; A4 sets A4's size in the
            ' current orientation, other paper sizes keep the size.
            Dim v As Dictionary(Of String, Object) = Me.m_values
            If name = "Orientation" AndAlso value <> v(name) Then
                Dim w As Object = v("PageWidth")
                v("PageWidth") = v("PageHeight")
                v("PageHeight") = w
            ElseIf name = "PaperSize" AndAlso value = WdPaperSize.wdPaperA4 Then
                Dim portrait As Boolean = (v("Orientation") = WdOrientation.wdOrientPortrait)
                v("PageWidth") = If(portrait, A4W, A4H)
                v("PageHeight") = If(portrait, A4H, A4W)
            End If
            v(name) = value
        End Sub

        ''' <summary>
        ''' No size is range-checked here, while Word refuses page widths and heights above 22
        ''' inches (1584 points).
        ''' </summary>
        Public Property PageWidth As Single
            Get
                Return Me.G()
            End Get
            Set(value As Single)
                Me.S(value)
            End Set
        End Property

        Public Property PageHeight As Single
            Get
                Return Me.G()
            End Get
            Set(value As Single)
                Me.S(value)
            End Set
        End Property

        Public Property Orientation As WdOrientation
            Get
                Return Me.G()
            End Get
            Set(value As WdOrientation)
                Me.S(value)
            End Set
        End Property

        Public Property PaperSize As WdPaperSize
            Get
                Return Me.G()
            End Get
            Set(value As WdPaperSize)
                Me.S(value)
            End Set
        End Property

        Public Property LeftMargin As Single
            Get
                Return Me.G()
            End Get
            Set(value As Single)
                Me.S(value)
            End Set
        End Property

        Public Property RightMargin As Single
            Get
                Return Me.G()
            End Get
            Set(value As Single)
                Me.S(value)
            End Set
        End Property

        Public Property TopMargin As Single
            Get
                Return Me.G()
            End Get
            Set(value As Single)
                Me.S(value)
            End Set
        End Property

        Public Property BottomMargin As Single
            Get
                Return Me.G()
            End Get
            Set(value As Single)
                Me.S(value)
            End Set
        End Property

        Public Property SectionStart As WdSectionStart
            Get
                Return Me.G()
            End Get
            Set(value As WdSectionStart)
                Me.S(value)
            End Set
        End Property

        Public Property FirstPageTray As WdPaperTray
            Get
                Return Me.G()
            End Get
            Set(value As WdPaperTray)
                Me.S(value)
            End Set
        End Property

        Public Property OtherPagesTray As WdPaperTray
            Get
                Return Me.G()
            End Get
            Set(value As WdPaperTray)
                Me.S(value)
            End Set
        End Property

        Public ReadOnly Property TextColumns As TextColumns
            Get
                Return Me.G()
            End Get
        End Property
    End Class
End Namespace
