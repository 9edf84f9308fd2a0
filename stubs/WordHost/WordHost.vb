' Stand-in for Word the host program: a Word stand-in with one new document, the add-in loaded by
' its ProgId and connected, and a window whose tool strip shows the buttons on the "Menu Bar".
' Under Mono, CreateObject finds the ProgId in the assemblies beside this exe (OfficeToolbar.dll).
Imports Word = Microsoft.Office.Interop.Word
Imports Office = Microsoft.Office.Core

Friend Module WordHost
    Private m_app As Word.Application
    Private m_form As Form
    Private m_strip As ToolStrip

    <STAThread()>
    Sub Main()
        m_app = New Word.Application()
        m_app.Documents.Add()
        Dim addIn As Object = CreateObject("OfficeToolbar.Connect")
        addIn.OnConnection(m_app, 0, Nothing, Nothing)
        m_form = New Form With {.Width = 640, .Height = 360}
        m_strip = New ToolStrip()
        m_form.Controls.Add(m_strip)
        ShowMenuBar()
        System.Windows.Forms.Application.Run(m_form)
    End Sub

    Private Sub ShowMenuBar()
        m_form.Text = m_app.ActiveDocument.Name
        m_strip.Items.Clear()
        For Each ctrl As Office.CommandBarControl In m_app.CommandBars("Menu Bar").Controls
            Dim btn As Office.CommandBarButton = TryCast(ctrl, Office.CommandBarButton)
            If btn IsNot Nothing Then m_strip.Items.Add(btn.Caption, Nothing, Sub() btn.Execute())
        Next
        m_strip.Items.Add("New", Nothing, Sub()
                                              m_app.Documents.Add()
                                              ShowMenuBar()
                                          End Sub)
    End Sub
End Module
