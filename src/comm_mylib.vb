''' <summary>
''' Timing helpers built on the system tick counter and the clock: a seconds wait, a millisecond
''' wait that keeps processing window messages, and a stopwatch whose start reading is passed back
''' to StopWatchStop. Status results are OK, or NG when the tick counter reads lower than the start.
''' </summary>
Module comm_mylib
    Public Const OK As Short = 0
    Public Const NG As Short = 1

    Declare Function GetTickCount Lib "kernel32" Alias "GetTickCount" () As Integer

    Public Sub SecondWait(ByRef waitSec As Short)
        'Description: Wait specified seconds
        Dim getStrTime As Date
        Dim getEndTime As Date
        Dim relTime As Date

        getStrTime = Now
        Do
            getEndTime = Now
            ' The loop spins without yielding until Now reaches start plus waitSec; a start at
            ' 10:00:00 with waitSec 2 ends at 10:00:02.
            relTime = Date.FromOADate(getStrTime.ToOADate + TimeSerial(0, 0, waitSec).ToOADate())
            If relTime > getEndTime Then
            Else
                Exit Do
            End If
        Loop
    End Sub

    Public Function mSecWait(ByRef waitMsec As Short) As Short
        'Description: Wait specified milliseconds
        Dim sttTime As Integer
        Dim endTime As Integer
        Dim relTime As Integer
        Dim rtnFlg As Short

        rtnFlg = OK
        sttTime = GetTickCount()
        Do
            ' DoEvents keeps the form responsive while waiting.
            System.Windows.Forms.Application.DoEvents()
            endTime = GetTickCount()
            ' A reading below the start ends the wait early with NG.
            If sttTime > endTime Then
                rtnFlg = NG
                Exit Do
            Else
                relTime = endTime - sttTime
                If relTime >= waitMsec Then
                    Exit Do
                End If
            End If
        Loop
        mSecWait = rtnFlg
    End Function

    Public Function StopWatchStart(ByRef getTime As Integer) As Short
        'Description: START Stopwatch
        getTime = GetTickCount()
        StopWatchStart = OK
    End Function

    Public Function StopWatchStop(ByRef getTime As Integer) As Short
        'Description: Stop Stopwatch
        Dim pullTime As Integer

        pullTime = GetTickCount()

        If getTime > pullTime Then
            StopWatchStop = NG
        Else
            StopWatchStop = OK
        End If

        ' getTime changes from start ticks to elapsed milliseconds, e.g. 1000 and 1250 give 250.
        getTime = pullTime - getTime
    End Function

    Public Function MilliSecGet(ByRef getTime As Integer) As Short
        'Description: START Stopwatch
        getTime = GetTickCount()
        MilliSecGet = OK
    End Function

End Module
