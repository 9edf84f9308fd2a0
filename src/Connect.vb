' Entry point the host loads as a COM add-in: on connection it starts PFCheck2, builds the
' host-specific CommonWord object with inch units for non-metric regions, then attaches the
' toolbar buttons.
Imports System.Globalization
Imports System.Runtime.InteropServices

''' <summary>
''' Wordが読み込むアドインの入口
''' </summary>
<ComVisible(True), ProgId("OfficeToolbar.Connect")>
Public Class Connect
    Private m_commonObj As CommonBase

    Public Sub OnConnection(ByVal application As Object, ByVal connectMode As Integer, ByVal addInInst As Object, ByRef custom As Array)
        PFCheck2.CreateInstancePFCHK2()
        Me.m_commonObj = New CommonWord(application, Not RegionInfo.CurrentRegion.IsMetric)
        Me.m_commonObj.ToolBarController = New ToolBarController(Me.m_commonObj)
    End Sub
End Class
