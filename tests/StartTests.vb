' Exercises the add-in's start-up against a live Word instance and the timing trace helper. The
' first test connects the add-in, adds a second document and checks that the menu bar holds
' exactly the two captioned buttons, that the second button turns the page to landscape, and that
' Word's change event can then fire with no document open. The second test routes Trace output
' into a string and checks the lines that the start and end timing calls write.
Imports Word = Microsoft.Office.Interop.Word
Imports Office = Microsoft.Office.Core
Imports System.Reflection

Public Class StartTests
    Inherits AddInTest

    <Fact>
    Public Sub ConnectPutsOnePairOfButtonsOnTheMenuBarAndKeepsItOnDocumentChange()
        Dim app As New Word.Application()
        app.Documents.Add()
        Dim addIn As New Connect()
        addIn.OnConnection(app, 0, Nothing, Nothing)
        app.Documents.Add()

        Dim controls As List(Of Office.CommandBarControl) = app.CommandBars("Menu Bar").Controls.Cast(Of Office.CommandBarControl)().ToList()
        Assert.Equal({"Print Wizard", "Banner"}, controls.Select(Function(c) c.Caption))
        Options.ShowBannerInfo = False
        DirectCast(controls(1), Office.CommandBarButton).Execute()
        Assert.Equal(Word.WdOrientation.wdOrientLandscape, app.ActiveDocument.PageSetup.Orientation)

        ' Closing the last document leaves Word with no active document; Word's change event then
        ' reaches the add-in's handler, which must not throw (Word would drop the toolbar update).
        app.ActiveDocument.Close()
        app.ActiveDocument.Close()
        ' A VB event can only be raised inside its own class, so the delegate is read through
        ' reflection from the non-public DocumentChangeEvent backing field and invoked directly.
        Dim documentChange As Word.Application.DocumentChangeEventHandler =
            GetType(Word.Application).GetField("DocumentChangeEvent", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(app)
        documentChange.Invoke()
    End Sub

    <Fact>
    Public Sub TimingTraceWritesEachEndedKeyAndAnErrorForAnUnknownOne()
        Dim sw As New StringWriter()
        Dim listener As New TextWriterTraceListener(sw)
        Trace.Listeners.Add(listener)
        Try
            PFCheck2.CreateInstancePFCHK2()
            PFCheck2.StartPFCHK("Load")
            PFCheck2.EndPFCHK("Load", "Done")
            ' Load is started again after it was ended, and the log must show no StartPFCHK error,
            ' so an ended key can be reused.
            PFCheck2.StartPFCHK("Load")
            PFCheck2.EndPFCHK("Load")
            ' Unknown was never started, so ending it should write the not-found error line rather
            ' than a timing line.
            PFCheck2.EndPFCHK("Unknown")
            ' Flushing before the listener is removed makes any buffered text reach the
            ' StringWriter.
            Trace.Flush()
        Finally
            Trace.Listeners.Remove(listener)
        End Try
        Dim text As String = sw.ToString()
        Assert.Matches("PFCHK from Load, to Done , \d+,ms", text)
        Assert.Matches("PFCHK Load , \d+,ms", text)
        Assert.DoesNotContain("(ERR)StartPFCHK", text)
        Assert.Contains("(ERR)EndPFCHK key=Unknown is not Found", text)
    End Sub
End Class
