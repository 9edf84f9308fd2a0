' Holds the print settings in 0.1 mm units together with the driver object for the chosen printer.
' The Drv properties and the default Item property read live values from that driver, and
' SetDriverWD sends the PS_ values in one call. The driver is created only in the PS_PrinterName
' setter, so every driver-backed member needs a printer name set first;
' CommonBase.PrintSettingStart does this through TargetPrinter.
Imports LPSDKLib
Imports LPSDKControllerLib

''' <summary>
''' ドライバーに渡す設定。用紙サイズは0.1mm単位。
''' </summary>
Friend Class SDKSetting
    Private m_printerName As String
    Private m_driver As LPSDK

    ''' <summary>
    ''' Setting the printer opens that printer's driver.
    ''' </summary>
    Public Property PS_PrinterName() As String
        Get
            Return Me.m_printerName
        End Get
        Set(ByVal value As String)
            Me.m_printerName = value
            ' Each assignment replaces the driver, even for the same name, which is why the wizard
            ' compares names before setting one.
            Me.m_driver = New LPSDK(value)
        End Set
    End Property
    Public Property PS_RollWidthName As String
    Public Property PS_InPaperWidth As Integer
    Public Property PS_InPaperHeight As Integer
    Public Property PS_OutPaperWidth As Integer
    Public Property PS_OutPaperHeight As Integer
    Public Property PS_Nup As Integer
    Public Property PS_NupOrder As NUPORDER
    Public Property PS_Binding As Boolean
    Public Property PS_Preview As Boolean

    ''' <summary>
    ''' ロール幅の名前一覧（フチなしでは選べるロールが少ない）
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal noMargin As Boolean) As String()
        Get
            Return Me.m_driver.GetRollWidthNames(noMargin)
        End Get
    End Property

    Public ReadOnly Property DrvRollWidth() As Integer
        Get
            ' Looked up from PS_RollWidthName on every read, so it follows a changed roll
            ' selection.
            Return Me.m_driver.GetRollWidth(Me.PS_RollWidthName)
        End Get
    End Property

    Public ReadOnly Property DrvMarginSize() As Size
        Get
            Return Me.m_driver.MarginSize
        End Get
    End Property

    Public ReadOnly Property DrvUDPMinSize() As Size
        Get
            Return Me.m_driver.UDPMinSize
        End Get
    End Property

    Public ReadOnly Property Driver() As LPSDK
        Get
            Return Me.m_driver
        End Get
    End Property

    ''' <summary>
    ''' PS_の値をドライバーに設定する。そのモードでロールが選べなければFalse。
    ''' </summary>
    Public Function SetDriverWD(ByVal isNoEdge As Boolean) As Boolean
        Return Me.m_driver.SetDevMode(Me.PS_RollWidthName, Me.PS_OutPaperWidth, Me.PS_OutPaperHeight, isNoEdge,
                                      Me.PS_Nup, Me.PS_NupOrder, Me.PS_Binding)
    End Function
End Class
