''' <summary>
''' 時間計測クラス
''' #If PFCHK Then で括った範囲がＭｅａｓｕｒｅ範囲
''' </summary>
''' <remarks></remarks>
Public NotInheritable Class PFCheck2
    Inherits Stopwatch

    ''' <summary>
    ''' Label recorded at registration; EndPFCHK writes it as the "from" part of the trace line.
    ''' </summary>
    Private m_startMsg As String     ' 開始メッセージ

    ''' <summary>
    ''' Shared map from key to its running timer. Only the private constructor creates it, so
    ''' StartPFCHK and EndPFCHK only log an error until CreateInstancePFCHK2 has run once.
    ''' </summary>
    Private Shared m_Dict As Dictionary(Of String, PFCheck2)    '計測中のカウンタを格納

    ''' <summary>
    ''' Set once, so later CreateInstancePFCHK2 calls keep the existing dictionary and its running
    ''' entries.
    ''' </summary>
    Private Shared m_instance As PFCheck2      ' インスタンス

    ''' <summary>
    ''' インスタンス生成
    ''' </summary>
    ''' <remarks></remarks>
    <Conditional("PFCHK")>
    Shared Sub CreateInstancePFCHK2()
        Try
            ' These methods are Conditional, so calls to them are dropped at compile time unless
            ' PFCHK is defined where they are called.
            If m_instance Is Nothing Then
                m_instance = New PFCheck2
            End If
        Catch ex As Exception
            Trace.Write("(ERR)CreateInstancePFCHK2")
        End Try
    End Sub

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub New()
        m_Dict = New Dictionary(Of String, PFCheck2)
    End Sub

    Private Sub New(ByVal startMsg As String)
        m_startMsg = startMsg
        ' Each entry is its own Stopwatch, so timing runs from registration.
        Start()
    End Sub

    ''' <summary>
    ''' 計測対象を登録
    ''' </summary>
    ''' <param name="msg"></param>
    ''' <remarks></remarks>
    <Conditional("PFCHK")>
    Shared Sub StartPFCHK(ByVal msg As String)
        Try
            m_Dict.ContainsKey(msg)

            ' A key already being timed makes Add throw; the error is logged and the first timer
            ' keeps running.
            m_Dict.Add(msg, New PFCheck2(msg))
        Catch ex As Exception
            Trace.Write(String.Format("(ERR)StartPFCHK key={0} is Err", msg))
        End Try
    End Sub

    ''' <summary>
    ''' 計測終了
    ''' </summary>
    ''' <param name="keyString"></param>
    ''' <param name="msg"></param>
    ''' <remarks></remarks>
    <Conditional("PFCHK")>
    Shared Sub EndPFCHK(keyString As String, Optional msg As String = "")
        Try
            ' An unknown key throws here, so only the error lines are written and nothing is
            ' removed.
            With m_Dict.Item(keyString)
                .Stop()

                ' In VB a Nothing msg also compares equal to "", giving the short form.
                If msg = "" Then
                    Trace.Write(String.Format("PFCHK {0} , {1},ms", .m_startMsg, .ElapsedMilliseconds))
                Else
                    ' e.g. StartPFCHK("Load"), then EndPFCHK("Load", "Done") 250 ms later, writes
                    ' "PFCHK from Load, to Done , 250,ms".
                    Trace.Write(String.Format("PFCHK from {0}, to {1} , {2},ms", .m_startMsg, msg, .ElapsedMilliseconds))
                End If
            End With

            ' Removing the finished entry lets the same key be started again.
            m_Dict.Remove(keyString)

        Catch ex As Exception
            Trace.Write(String.Format("(ERR)EndPFCHK key={0} is not Found", keyString))

            Trace.Write("    " + ex.GetType().ToString())
            Trace.Write("    " + ex.Message)
            Trace.Write(ex.StackTrace)
        End Try
    End Sub

End Class
