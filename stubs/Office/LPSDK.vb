' Stand-in for the large-format printer driver's SDK (LPSDKLib, LPSDKControllerLib): two roll-paper
' printers with their rolls; the driver and its printers cannot be had here. Every call that would
' change the driver writes one line to standard output instead.
Imports System.Globalization

Namespace LPSDKControllerLib
    Public Enum NUPORDER
        NUPORDER_LR_TB
        NUPORDER_TB_LR
        NUPORDER_TB_RL
    End Enum
End Namespace

Namespace LPSDKLib
    Public Class LPSDK
        Private Shared ReadOnly s_rolls As New Dictionary(Of String, String()) From {
            {"LF Printer 24", {"254.0 mm", "431.8 mm", "609.6 mm"}},
            {"LF Printer 44", {"254.0 mm", "431.8 mm", "609.6 mm", "914.4 mm", "1117.6 mm"}}}
        ' Rolls that can be printed borderless, on whichever printer has them.
        Private Shared ReadOnly s_noEdgeRolls As String() = {"254.0 mm", "609.6 mm", "1117.6 mm"}
        Private m_printerName As String

        Public Shared Function GetPrinterNames() As String()
            Return s_rolls.Keys.ToArray()
        End Function

        Public Sub New(printerName As String)
            If Not s_rolls.ContainsKey(printerName) Then Throw New ArgumentException("Not a driver printer: " & printerName)
            Me.m_printerName = printerName
        End Sub

        Public Function GetRollWidthNames(noMargin As Boolean) As String()
            Return s_rolls(Me.m_printerName).Where(Function(r) Not noMargin OrElse s_noEdgeRolls.Contains(r)).ToArray()
        End Function

        ' Tenths of a millimetre, e.g. "254.0 mm" gives 2540.
        Public Function GetRollWidth(name As String) As Integer
            If Not s_rolls(Me.m_printerName).Contains(name) Then Throw New ArgumentException("No roll " & name)
            Return CInt(Double.Parse(name.Split(" "c)(0), CultureInfo.InvariantCulture) * 10)
        End Function

        ' Both sides added, tenths of a millimetre.
        Public ReadOnly Property MarginSize As Size = New Size(60, 100)
        ' The smallest user paper, tenths of a millimetre.
        Public ReadOnly Property UDPMinSize As Size = New Size(2032, 2032)

        Public Sub AddUserPaper(name As String, width As Integer, height As Integer)
            Me.Log(String.Format("AddUserPaper name={0} size={1}x{2}", name, width, height))
        End Sub

        Public Sub DeleteUserPaper(name As String)
            Me.Log("DeleteUserPaper name=" & name)
        End Sub

        ' False, and nothing set, when the roll is not offered for that mode.
        Public Function SetDevMode(rollWidthName As String, paperWidth As Integer, paperHeight As Integer,
                                   noEdge As Boolean, nup As Integer, nupOrder As LPSDKControllerLib.NUPORDER,
                                   binding As Boolean) As Boolean
            If Not Me.GetRollWidthNames(noEdge).Contains(rollWidthName) Then Return False
            Me.Log(String.Format("SetDevMode roll={0} paper={1}x{2} noEdge={3} nup={4} order={5} binding={6}",
                                 rollWidthName, paperWidth, paperHeight, noEdge, nup, nupOrder, binding))
            Return True
        End Function

        ' Stands in for the driver's preview program.
        Public Sub ShowPreview()
            Me.Log("ShowPreview")
        End Sub

        Private Sub Log(text As String)
            Console.WriteLine("LPSDK " & Me.m_printerName & ": " & text)
        End Sub
    End Class
End Namespace
