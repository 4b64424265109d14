' Pings a chosen host again and again and groups replies that share a status into rows of a list,
' with running totals beside it. cmdPing_Click sets miCount and starts Timer1. Each tick sends one
' echo through PingMyAddress2, which packs the reply into a Ping_Struc and hands it to
' AddLastEntryToList3. That method updates the list, can build a CSV snapshot for the log, and
' then calls AddupStats2, which keeps its totals in the stat labels and in lTotalAvTime. Saved
' addresses are kept as one comma-joined string through GetSetting/SaveSetting and loaded into
' cboAddress by LoadCombo.
Imports System.Net.NetworkInformation

Public Class frmMain
    Private mbLogStarted As Boolean = False
    ''' <summary>
    ''' Passed to every WriteToErrorLog call so that logged errors name this form.
    ''' </summary>
    Private msModuleName As String = "frmMain"
    ''' <summary>
    ''' Pings left in the current run. It is set from NumberOfRetries and lowered once per tick, and
    ''' the timer re-arms only while it stays above zero.
    ''' </summary>
    Private miCount As Long
    Private mbConnectionUp As Boolean = False
    Private miCountingUp As Integer = 0
    ''' <summary>
    ''' Status of the latest reply, written after each list update. AddLastEntryToList2 reads it to
    ''' decide on a new row.
    ''' </summary>
    Private msLastStatus As String = ""
    ''' <summary>
    ''' Running sum of round-trip times since the last clear. AddupStats2 adds every reply's time
    ''' whatever its status and divides the sum by the good count. cmdClearList_Click sets it back
    ''' to zero.
    ''' </summary>
    Private lTotalAvTime As Long = 0

    ''' <summary>
    ''' Indexes follow the column order set in the designer.
    ''' </summary>
    Private Enum ListCol
        ''' <summary>
        ''' ReturnAddress is index 0, the item's own text. The other values index the sub-items
        ''' added after it, in the order the Add calls use.
        ''' </summary>
        ReturnAddress = 0
        AverageTime = 1
        LastStatus = 2
        Count = 3
        DateStamp = 4
        TimeLapse = 5
    End Enum

    ''' <summary>
    ''' Starts a run. The pings themselves happen on Timer1 ticks, and disabling the button keeps a
    ''' second run from starting on top of this one. cmdClearList_Click also calls this with Nothing
    ''' arguments.
    ''' </summary>
    Private Sub cmdPing_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPing.Click
        Try
            If cboAddress.Text.Trim = "" Then
                MsgBox("Not AddressOf TypeOf Ping")
                Exit Sub
            End If

            cmdPing.Enabled = False
            ' With no retries selected this is 0. The first tick then lowers it to -1, sends one
            ' ping and stops, so a run always sends at least one ping.
            miCount = NumberOfRetries()
            'Initialize
            lstGoodList.Items.Clear()
            Timer1.Enabled = True

        Catch ex As Exception
            WriteToErrorLog(msModuleName, "cmdPing_Click", ex.Message, Erl())
        End Try

    End Sub

    ''' <summary>
    ''' Turns the cboRetries index into a ping count. Indexes 5 to 7 use the number of seconds in a
    ''' day, a week and 30 days: 86,400, 604,800 and 2,592,000. With no selection, or an index not
    ''' listed, the result is 0.
    ''' </summary>
    Private Function NumberOfRetries() As Integer

        Dim lRet As Double = 0
        Try
            Select Case cboRetries.SelectedIndex
                Case 0
                    lRet = 5
                Case 1
                    lRet = 10
                Case 2
                    lRet = 50
                Case 3
                    lRet = 100
                Case 4
                    lRet = 500
                Case 5
                    lRet = (24 * 60 * 60)
                Case 6
                    lRet = (7 * 24 * 60 * 60)
                Case 7
                    lRet = 30 * 24 * 60 * 60
            End Select

        Catch ex As Exception
            WriteToErrorLog(msModuleName, "NumberOfRetries", ex.Message, Erl())
        End Try

        Return lRet

    End Function

    ''' <summary>
    ''' Sends one echo and writes its status, address and round-trip time straight to the labels. It
    ''' returns True only when the status is Success. If anything throws, the status label keeps
    ''' whatever had been read so far and the address label shows the exception message.
    ''' </summary>
    Private Function PingMyAddress() As Boolean
        Dim bRet As Boolean = False
        Dim sStatus As String = ""

        Try
            Dim hostname As String = cboAddress.Text

            Dim pinger As New Ping()
            ' Non-numeric timeout text gives 0 through MakeZeroIfNull.
            Dim lTimeOut As Long = MakeZeroIfNull(cboTimeOut.Text)
            ' The payload is the letter "a" repeated the number of times the buffer choice gives.
            ' ASCII encodes each character as one byte, so the byte count equals that number.
            Dim sBuffer As String = BuildUpString()
            Dim buffer As Byte() = System.Text.Encoding.ASCII.GetBytes(sBuffer)
            'The time-out value, in milliseconds. The default 
            'value is 5 seconds (5,000 milliseconds).

            'Send the data to the specified IP address
            Dim reply = pinger.Send(hostname, lTimeOut, buffer)

            sStatus = reply.Status.ToString
            lblStatus.Text = reply.Status.ToString
            lblAddress.Text = reply.Address.ToString
            lblRoundTrip.Text = reply.RoundtripTime.ToString
            bRet = (reply.Status = IPStatus.Success)
            ' Lets the form repaint the labels before the next tick.
            My.Application.DoEvents()
        Catch ex As Exception
            lblStatus.Text = sStatus
            lblAddress.Text = ex.Message
        End Try

        Return bRet

    End Function

    ''' <summary>
    ''' Carries one reply from PingMyAddress2 to the list and stats code. RoundTripTime is kept as
    ''' text and read back as a number with MakeZeroIfNull.
    ''' </summary>
    Public Structure Ping_Struc
        Dim Success As Boolean
        Dim Status As String
        Dim Address As String
        Dim RoundTripTime As String
    End Structure
    ''' <summary>
    ''' Weeks has the lowest value. SecondsToText shows every unit whose value is at least the one
    ''' passed, so a lower value shows more units.
    ''' </summary>
    Public Enum UpToUnit
        Weeks
        Days
        Hours
        Minutes
    End Enum

    ''' <summary>
    ''' Sends one echo and records the result as a list row. With On Error Resume Next, a failing
    ''' step goes on to the next line. If Send throws, reply stays Nothing and the reply is recorded
    ''' as an "Error" row, so the run carries on.
    ''' </summary>
    Private Function PingMyAddress2() As Boolean
        On Error Resume Next
        Dim bRet As Boolean = False
        Dim sStatus As String = ""
        Dim MyPing As New Ping_Struc

        Dim hostname As String = cboAddress.Text

        Dim pinger As New Ping()
        Dim lTimeOut As Long = MakeZeroIfNull(cboTimeOut.Text)
        Dim sBuffer As String = BuildUpString()
        Dim buffer As Byte() = System.Text.Encoding.ASCII.GetBytes(sBuffer)
        'The time-out value, in milliseconds. The default 
        'value is 5 seconds (5,000 milliseconds).

        'Send the data to the specified IP address
        Dim reply = pinger.Send(hostname, lTimeOut, buffer)
        ' The reply object has already been captured, so the pinger can be released here.
        pinger.Dispose()
        If reply Is Nothing Then
            sStatus = ""
            MyPing.Status = "Error"
            MyPing.Address = "0.00.000.000"
            ' The Integer 0 is stored as the text "0", which MakeZeroIfNull reads back as 0 in the
            ' stats.
            MyPing.RoundTripTime = 0
            MyPing.Success = False
        Else
            sStatus = reply.Status.ToString
            MyPing.Status = reply.Status.ToString
            ' A reply can carry no address. Checking first gives the row an empty address cell
            ' instead of a skipped assignment.
            If reply.Address Is Nothing Then
                MyPing.Address = ""
            Else
                MyPing.Address = reply.Address.ToString
            End If
            MyPing.RoundTripTime = reply.RoundtripTime.ToString
            MyPing.Success = (reply.Status = IPStatus.Success)
        End If

        ' This call also updates the log and the totals, so each tick's result goes through one
        ' path.
        AddLastEntryToList3(MyPing)

        Return bRet

    End Function

    ''' <summary>
    ''' Puts one reply into the list. A new row starts when the list is empty or the status differs
    ''' from the last row; otherwise the last row's count, time and elapsed cells are updated. When
    ''' logging is on, it then builds a CSV snapshot of the rows, records the status and updates the
    ''' totals.
    ''' </summary>
    Private Sub AddLastEntryToList3(ByRef MyPing As Ping_Struc)
        Try
            Dim bAddNew As Boolean = False
            Dim bIncrementor As Boolean = False
            Dim bSomethingAdded As Boolean = False
            Dim LastItem As ListViewItem = New ListViewItem()
            Dim sLastStatus As String = ""

            If lstGoodList.Items.Count = 0 Then
                bAddNew = True
            Else
                ' Only the last row is compared, so statuses that alternate give one row each.
                sLastStatus = lstGoodList.Items(lstGoodList.Items.Count - 1).SubItems(ListCol.LastStatus).Text
                If sLastStatus = MyPing.Status Then
                    bIncrementor = True
                Else
                    bAddNew = True
                End If
            End If
            If bAddNew Then
                ' A new row gets six cells in ListCol order. Its count starts at 1, DateStamp
                ' marks when this run of equal statuses began, and TimeLapse stays empty until a
                ' second matching reply arrives.
                LastItem = lstGoodList.Items.Add(MyPing.Address)
                LastItem.SubItems.Add(MyPing.RoundTripTime)
                LastItem.SubItems.Add(MyPing.Status)
                LastItem.SubItems.Add(1)
                LastItem.SubItems.Add(Format(Now(), "yyyy-MM-dd HH:mm:ss"))
                LastItem.SubItems.Add("")
            Else
                LastItem = lstGoodList.Items(lstGoodList.Items.Count - 1)
                Dim lCount As Integer = CInt(MakeZeroIfNull(LastItem.SubItems(ListCol.Count).Text))
                lCount += 1
                LastItem.SubItems(ListCol.Count).Text = lCount

                'Need to average the Time
                Dim dAvTime As Double = MakeZeroIfNull(LastItem.SubItems(ListCol.AverageTime).Text)
                dAvTime += MakeZeroIfNull(MyPing.RoundTripTime)
                dAvTime = dAvTime / 2
                LastItem.SubItems(ListCol.AverageTime).Text = FormatNumber(dAvTime, 0)
                ' The stamp text was written as "yyyy-MM-dd HH:mm:ss" and is turned back into a
                ' Date here by implicit conversion.
                Dim dtStart As Date = LastItem.SubItems(ListCol.DateStamp).Text
                ' Shows the seconds since the row started, from hours down. For example, 3,725
                ' seconds gives "1 h, 2 m, 5 s".
                LastItem.SubItems(ListCol.TimeLapse).Text = SecondsToText(DateDiff(DateInterval.Second, dtStart, Now), UpToUnit.Hours)

                bSomethingAdded = True
            End If
            If chkSaveToLog.Checked Then
                ' A blank name gives "NoName" with no folder in front of it. Any other name is
                ' placed in the program's folder, and "_Log.csv" is added below.
                Dim sName As String = IIf(txtName.Text.Trim = "", "NoName", My.Application.Info.DirectoryPath & "\" & txtName.Text.Trim)
                Dim sBuild As String = ""
                ' A header plus every matching row is built on each reply, so each write carries
                ' the whole list, not just the change.
                sBuild = "Pinging_Address,Returned_IP,RTT,Status,Count,Start_Time,Time_Lapse" & vbCrLf
                If lstGoodList.Items.Count > 0 Then
                    For Each MyRows As ListViewItem In lstGoodList.Items
                        Dim bLog As Boolean = False
                        ' With the errors-only option, any row whose status is exactly "Success"
                        ' is left out of the snapshot.
                        If chkOnlyLogError.Checked Then
                            If MyRows.SubItems(ListCol.LastStatus).Text = "Success" Then
                                'do not log
                            Else
                                bLog = True
                            End If
                        Else
                            bLog = True
                        End If


                        If bLog Then
                            ' The first column is the address the user entered, the same on every
                            ' line. Commas in the elapsed text become underscores so that "1 h, 2
                            ' m, 5 s" stays one CSV field.
                            sBuild = sBuild & IIf(cboAddress.Text.Trim = "", "No_Address", cboAddress.Text) & "," & MyRows.SubItems(ListCol.ReturnAddress).Text & "," & MyRows.SubItems(ListCol.AverageTime).Text & "," & MyRows.SubItems(ListCol.LastStatus).Text & "," & MyRows.SubItems(ListCol.Count).Text & "," & MyRows.SubItems(ListCol.DateStamp).Text & "," & MyRows.SubItems(ListCol.TimeLapse).Text.Replace(",", "_") & vbCrLf
                        End If

                    Next
                End If
                WriteToLog(sName & "_Log.csv", sBuild, True, False)

            End If
            msLastStatus = MyPing.Status
            ' The totals are updated from this reply alone, not by scanning the list again.
            AddupStats2(MyPing)

        Catch ex As Exception
            WriteToErrorLog(msModuleName, "AddLastEntryToList", ex.Message, Erl())
        End Try

    End Sub
    ''' <summary>
    ''' Works like AddLastEntryToList3 except in one case. When the errors-only option is checked
    ''' and the previous reply was Success, a new row always starts, so each success gets a row of
    ''' its own. bIncrementor is fixed at True, so the outer block always runs.
    ''' </summary>
    Private Sub AddLastEntryToList2(ByRef MyPing As Ping_Struc)
        Try
            Dim bAddNew As Boolean = False
            Dim bIncrementor As Boolean = True
            Dim bSomethingAdded As Boolean = False
            Dim LastItem As ListViewItem = New ListViewItem()

            If bIncrementor Then
                'Add to list to increment
                If lstGoodList.Items.Count > 0 Then
                    If (chkOnlyLogError.Checked) And (msLastStatus = "Success") Then
                        bAddNew = True
                    Else
                        LastItem = lstGoodList.Items(lstGoodList.Items.Count - 1)
                        If LastItem.SubItems(ListCol.LastStatus).Text = MyPing.Status Then
                            Dim lCount As Integer = CInt(MakeZeroIfNull(LastItem.SubItems(ListCol.Count).Text))
                            lCount += 1
                            LastItem.SubItems(ListCol.Count).Text = lCount

                            'Need to average the Time
                            Dim dAvTime As Double = MakeZeroIfNull(LastItem.SubItems(ListCol.AverageTime).Text)
                            dAvTime += MakeZeroIfNull(MyPing.RoundTripTime)
                            dAvTime = dAvTime / 2
                            LastItem.SubItems(ListCol.AverageTime).Text = FormatNumber(dAvTime, 0)
                            Dim dtStart As Date = LastItem.SubItems(ListCol.DateStamp).Text
                            LastItem.SubItems(ListCol.TimeLapse).Text = SecondsToText(DateDiff(DateInterval.Second, dtStart, Now), UpToUnit.Hours)
                            bSomethingAdded = True
                        Else
                            bAddNew = True
                        End If
                    End If
                Else
                    bAddNew = True

                End If
                If bAddNew Then
                    LastItem = lstGoodList.Items.Add(MyPing.Address)
                    LastItem.SubItems.Add(MyPing.RoundTripTime)
                    LastItem.SubItems.Add(MyPing.Status)
                    LastItem.SubItems.Add(1)
                    LastItem.SubItems.Add(Format(Now(), "yyyy-MM-dd HH:mm:ss"))
                    LastItem.SubItems.Add("")

                    bSomethingAdded = True
                End If
            End If
            If chkSaveToLog.Checked Then
                Dim sName As String = IIf(txtName.Text.Trim = "", "NoName", My.Application.Info.DirectoryPath & "\" & txtName.Text.Trim)
                Dim sBuild As String = ""
                sBuild = "Pinging_Address,Returned_IP,RTT,Status,Count,Start_Time,Time_Lapse" & vbCrLf
                If lstGoodList.Items.Count > 0 Then
                    For Each MyRows As ListViewItem In lstGoodList.Items
                        Dim bLog As Boolean = False
                        If chkOnlyLogError.Checked Then
                            If MyRows.SubItems(ListCol.LastStatus).Text = "Success" Then
                                'do not log
                            Else
                                bLog = True
                            End If
                        Else
                            bLog = True
                        End If
                        If bLog Then
                            sBuild = sBuild & IIf(cboAddress.Text.Trim = "", "No_Address", cboAddress.Text) & "," & MyRows.SubItems(ListCol.ReturnAddress).Text & "," & MyRows.SubItems(ListCol.AverageTime).Text & "," & MyRows.SubItems(ListCol.LastStatus).Text & "," & MyRows.SubItems(ListCol.Count).Text & "," & MyRows.SubItems(ListCol.DateStamp).Text & "," & MyRows.SubItems(ListCol.TimeLapse).Text.Replace(",", "_") & vbCrLf
                        End If

                    Next
                End If
                WriteToLog(sName & "_Log.csv", sBuild, True, False)
            End If
            msLastStatus = MyPing.Status
            AddupStats2(MyPing)

        Catch ex As Exception
            WriteToErrorLog(msModuleName, "AddLastEntryToList", ex.Message, Erl())
        End Try

    End Sub

    ''' <summary>
    ''' Joins sCharacter to itself once per unit of the buffer size. The largest choice, 64 KB,
    ''' takes 65,536 joins, and a size of 0 returns an empty string.
    ''' </summary>
    Private Function BuildUpString(Optional ByVal sCharacter As String = "a") As String
        Dim sRet As String = ""

        Try
            Dim sBuild As String = ""
            For iLoop As Integer = 1 To ReturnBufferNumber()
                sBuild = sBuild & sCharacter
            Next
            sRet = sBuild

        Catch ex As Exception
            WriteToErrorLog(msModuleName, "BuildUpString", ex.Message, Erl())
        End Try

        Return sRet

    End Function
    ''' <summary>
    ''' Maps each Buffer choice to the size its text names (b = bytes, k = 1024 bytes). With no
    ''' selection the result is 0, which gives an empty payload.
    ''' </summary>
    Private Function ReturnBufferNumber() As Long
        Dim lRet As Long = 0
        Try
            ' ComboBox1 holds the buffer-size choices. The largest, index 11, gives 65,536.
            Select Case ComboBox1.SelectedIndex
                Case 0
                    lRet = 32
                Case 1
                    lRet = 64
                Case 2
                    lRet = 128
                Case 3
                    lRet = 256
                Case 4
                    lRet = 512
                Case 5
                    lRet = 1024
                Case 6
                    lRet = 2048
                Case 7
                    lRet = 4096
                Case 8
                    lRet = 8 * 1024
                Case 9
                    lRet = 16 * 1024
                Case 10
                    lRet = 32 * 1024
                Case 11
                    lRet = 64 * 1024
            End Select
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "ReturnBufferNumber", ex.Message, Erl())
        End Try
        Return lRet
    End Function

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            txtName.Text = "No_Name"
            ' Setting this index raises cboRetries_SelectedIndexChanged, which sets miCount to 50
            ' before any run starts.
            cboRetries.SelectedIndex = 2
            cboTimeOut.SelectedIndex = 9
            ' Index 0 makes the default payload 32 bytes.
            ComboBox1.SelectedIndex = 0
            Me.Text = My.Application.Info.AssemblyName & ", v." & My.Application.Info.Version.ToString
            ' Runs last so the saved addresses fill the combo once the other defaults are in
            ' place.
            LoadCombo()

        Catch ex As Exception
            WriteToErrorLog(msModuleName, "frmMain_Load", ex.Message, Erl())
        End Try

    End Sub


    ''' <summary>
    ''' Handles one ping per tick. The timer is turned off while the ping runs, because Send blocks
    ''' and DoEvents calls inside the chain could otherwise let another tick start on top of this
    ''' one.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        Try
            Timer1.Enabled = False
            ' The count is lowered before the ping, so a count of N sends N pings. A count of 5
            ' leaves 4, 3, 2, 1 and 0, and the fifth tick stops the run.
            miCount -= 1
            PingMyAddress2()
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "Timer1_Tick", ex.Message, Erl())
        Finally
            ' Placed in Finally so that the timer is re-armed, or the button re-enabled, even when
            ' the ping throws.
            If (miCount > 0) Then
                Timer1.Enabled = True
            Else
                Timer1.Enabled = False
                cmdPing.Enabled = True
            End If

        End Try

    End Sub

    ''' <summary>
    ''' Works out the totals again from the list rows rather than step by step. Success rows give
    ''' the number of good replies, the sum of their row averages and the number of such rows.
    ''' Failed rows give the sum of their counts.
    ''' </summary>
    Private Sub AddupStats()
        Try
            lblLineCount.Text = lstGoodList.Items.Count
            Dim lAvTime As Long = 0
            Dim iCount As Integer = 0
            Dim iBadCount As Integer = 0
            ' This local hides the field of the same name. Here it adds up the Count cells of
            ' Success rows, so the field is left alone.
            Dim lTotalAvTime As Long = 0
            Dim lTotalBadCount As Long = 0
            Dim lAvGoodCount As Long = 0
            Dim lAvBadCount As Long = 0

            For Each MyRows As ListViewItem In lstGoodList.Items
                If MyRows.SubItems(ListCol.LastStatus).Text.ToUpper = "SUCCESS" Then
                    iCount = iCount + 1
                    lTotalAvTime = lTotalAvTime + MakeZeroIfNull(MyRows.SubItems(ListCol.Count).Text.ToUpper)
                    lAvTime = lAvTime + MakeZeroIfNull(MyRows.SubItems(ListCol.AverageTime).Text.ToUpper)
                Else
                    lTotalBadCount = lTotalBadCount + MakeZeroIfNull(MyRows.SubItems(ListCol.Count).Text.ToUpper)
                    iBadCount += MakeZeroIfNull(MyRows.SubItems(ListCol.Count).Text.ToUpper)
                End If

            Next
            If iCount > 0 Then
                lAvGoodCount = lTotalAvTime / iCount
            End If

            If iBadCount > 0 Then
                lAvBadCount = lTotalBadCount / iBadCount
            End If

            lblAvTime.Text = FormatNumber(lAvTime / iCount, 2, , , True)
            lblGoodCount.Text = lTotalAvTime
            lblBadCount.Text = lTotalBadCount
            lblAvGoodCount.Text = lAvGoodCount
            lblAvBadCount.Text = lAvBadCount

        Catch ex As Exception
            WriteToErrorLog(msModuleName, "AddupStats", ex.Message, Erl())
        End Try

    End Sub
    ''' <summary>
    ''' Updates the totals step by step from one reply. The earlier totals are read back from the
    ''' stat labels, so those labels hold the state between calls. The average time is lTotalAvTime
    ''' divided by the good count and changes only on a success. The two percentages are stored as
    ''' Long, so they are rounded.
    ''' </summary>
    Private Sub AddupStats2(ByRef MyPing As Ping_Struc)
        Try
            Dim lCurrentAverageTime As Long = 0
            Dim lTotalGoodCount As Long = 0
            Dim lTotalBadCount As Long = 0
            Dim lAvGoodCount As Long = 0
            Dim lAvBadCount As Long = 0
            Dim lTotalCount As Long = 0

            lblLineCount.Text = lstGoodList.Items.Count

            ' On a failure this value goes out unchanged, so the average shown holds its last
            ' value.
            lCurrentAverageTime = MakeZeroIfNull(lblAvTime.Text)
            lTotalAvTime += MakeZeroIfNull(MyPing.RoundTripTime)

            Dim iCount As Integer = 0
            Dim iBadCount As Integer = 0

            ' The current reply is counted as good here, before the percentages are worked out
            ' below.
            lTotalGoodCount = MakeZeroIfNull(lblGoodCount.Text) + IIf(MyPing.Success, 1, 0)
            lTotalBadCount = MakeZeroIfNull(lblBadCount.Text)
            lAvGoodCount = MakeZeroIfNull(lblAvGoodCount.Text)
            lAvBadCount = MakeZeroIfNull(lblAvBadCount.Text)

            If MyPing.Success Then
                If lTotalGoodCount > 0 Then
                    lCurrentAverageTime = (lTotalAvTime / lTotalGoodCount)
                End If

            Else
                lTotalBadCount += 1
            End If

            ' Summed after the failure is counted, so the total includes the current reply.
            lTotalCount = lTotalGoodCount + lTotalBadCount

            If lTotalGoodCount > 0 And lTotalCount > 0 Then
                ' Example: 2 good out of 3 gives 66.67, stored as 67; the bad share of 33.33 is
                ' stored as 33.
                lAvGoodCount = (lTotalGoodCount / lTotalCount) * 100

            End If
            If lTotalBadCount > 0 And lTotalCount > 0 Then
                lAvBadCount = (lTotalBadCount / lTotalCount) * 100

            End If

            lblAvTime.Text = FormatNumber(lCurrentAverageTime, 0, , , True)
            lblGoodCount.Text = lTotalGoodCount
            lblBadCount.Text = lTotalBadCount
            lblAvGoodCount.Text = lAvGoodCount
            lblAvBadCount.Text = lAvBadCount

            ' Repaints the labels right away, since the next ping blocks the form again.
            My.Application.DoEvents()

        Catch ex As Exception
            WriteToErrorLog(msModuleName, "AddupStats", ex.Message, Erl())
        End Try

    End Sub

    ''' <summary>
    ''' Groups replies by reading them back from the labels that PingMyAddress fills in. On a
    ''' matching status it moves DateStamp to the current time, so the stamp marks the latest reply,
    ''' and its rows have no TimeLapse cell. Its log is tab-separated text, written only when a new
    ''' row starts, when miCount is 0, or when the list has one row.
    ''' </summary>
    Private Sub AddLastEntryToList()
        Try
            Dim LastItem As ListViewItem = New ListViewItem()
            Dim bAddNew As Boolean = False
            If lstGoodList.Items.Count > 0 Then
                LastItem = lstGoodList.Items(lstGoodList.Items.Count - 1)
                If LastItem.SubItems(ListCol.LastStatus).Text = lblStatus.Text Then
                    Dim lCount As Integer = MakeZeroIfNull(LastItem.SubItems(ListCol.Count).Text)
                    lCount += 1
                    LastItem.SubItems(ListCol.Count).Text = lCount

                    'Need to average the Time
                    Dim dAvTime As Double = MakeZeroIfNull(LastItem.SubItems(ListCol.AverageTime).Text)
                    dAvTime += MakeZeroIfNull(lblRoundTrip.Text)
                    dAvTime = dAvTime / 2
                    LastItem.SubItems(ListCol.AverageTime).Text = FormatNumber(dAvTime, 0)
                    LastItem.SubItems(ListCol.DateStamp).Text = Format(Now(), "yyyy-MM-dd HH:mm:ss")
                Else
                    bAddNew = True
                End If
            Else
                bAddNew = True
            End If
            If bAddNew Then
                LastItem = lstGoodList.Items.Add(lblAddress.Text)
                LastItem.SubItems.Add(lblRoundTrip.Text)
                LastItem.SubItems.Add(lblStatus.Text)
                LastItem.SubItems.Add(1)
                LastItem.SubItems.Add(Format(Now(), "yyyy-MM-dd HH:mm:ss"))
            End If
            If chkSaveToLog.Checked Then
                If (bAddNew Or (miCount = 0) Or (lstGoodList.Items.Count = 1)) Then
                    Dim sName As String = IIf(txtName.Text.Trim = "", "NoName", My.Application.Info.DirectoryPath & "\" & txtName.Text.Trim)
                    If lstGoodList.Items.Count > 1 Then
                        ' With more than one row, the last row is cloned before its cells are read
                        ' into the log line.
                        LastItem = lstGoodList.Items(lstGoodList.Items.Count - 1).Clone
                    End If
                    Dim sBuild As String = IIf(cboAddress.Text.Trim = "", "No_Address", cboAddress.Text) & vbTab & LastItem.SubItems(ListCol.ReturnAddress).Text & vbTab & LastItem.SubItems(ListCol.AverageTime).Text & vbTab & LastItem.SubItems(ListCol.LastStatus).Text & vbTab & LastItem.SubItems(ListCol.Count).Text & vbTab & LastItem.SubItems(ListCol.DateStamp).Text & vbCrLf
                    WriteToLog(sName & "_Log.txt", sBuild, lstGoodList.Items.Count = 1, True)
                End If
            End If

        Catch ex As Exception
            WriteToErrorLog(msModuleName, "AddLastEntryToList", ex.Message, Erl())
        End Try

    End Sub

    ''' <summary>
    ''' Splits a number of seconds into units, starting from ShowUpTo. Time in larger units is
    ''' folded into the first unit shown. Example: 90,061 seconds with Days gives "1 d, 1 h, 1 m, 1
    ''' s", and 3,725 seconds with Minutes gives "62 m, 5 s". Seconds are always added at the end.
    ''' </summary>
    Public Function SecondsToText(ByVal lSeconds As Long, ByVal ShowUpTo As UpToUnit) As String
        Dim sRet As String = ""
        Try
            Dim lSecondsLeft As Long = lSeconds
            Dim lWeeks As Long
            Dim lDays As Long
            Dim lHours As Long
            Dim lMinutes As Long
            Dim lSeconds1 As Long
            'Weeks
            If ShowUpTo <= UpToUnit.Weeks Then
                lWeeks = lSecondsLeft \ (7 * 24 * 60 * 60)
                lSecondsLeft = lSecondsLeft Mod (7 * 24 * 60 * 60)
                sRet = sRet & lWeeks & " w, "
            End If
            'Days
            If ShowUpTo <= UpToUnit.Days Then
                lDays = lSecondsLeft \ (24 * 60 * 60)
                lSecondsLeft = lSecondsLeft Mod (24 * 60 * 60)
                sRet = sRet & lDays & " d, "
            End If
            'Hours
            If ShowUpTo <= UpToUnit.Hours Then
                lHours = lSecondsLeft \ (60 * 60)
                lSecondsLeft = lSecondsLeft Mod (60 * 60)
                sRet = sRet & lHours & " h, "
            End If
            'Minutes
            If ShowUpTo <= UpToUnit.Minutes Then
                lMinutes = lSecondsLeft \ 60
                sRet = sRet & lMinutes & " m, "
            End If
            ' Minutes has the highest UpToUnit value, so minutes are always taken out above. What
            ' is left here is less than 60.
            lSeconds1 = lSecondsLeft Mod 60
            sRet = sRet & lSeconds1 & " s"

        Catch ex As Exception
            WriteToErrorLog(msModuleName, "UpTimeInText", ex.Message, Erl())
        End Try
        Return sRet
    End Function

    ''' <summary>
    ''' Reads numbers back from label and cell text. Numeric input is returned as a Double; anything
    ''' else gives ValueIfNull if that is not empty, and 0 otherwise. Examples: "12" gives 12, while
    ''' "abc", "" and Nothing all give 0.
    ''' </summary>
    Public Function MakeZeroIfNull(ByVal oValue As Object, Optional ByVal ValueIfNull As Object = "") As Double
        Dim dRet As Double = 0
        Try
            If IsNumeric(oValue) Then
                dRet = oValue
            Else
                If ValueIfNull <> "" Then
                    dRet = ValueIfNull
                End If
            End If

        Catch ex As Exception
            WriteToErrorLog(msModuleName, "MakeZeroIfNull", ex.Message, Erl())
        End Try
        Return dRet
    End Function

    ''' <summary>
    ''' Stops the pings but leaves miCount as it was. The next Ping click sets it again from the
    ''' retries choice.
    ''' </summary>
    Private Sub cmdStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStop.Click
        Try
            Timer1.Enabled = False
            cmdPing.Enabled = True
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "cmdStop_Click", ex.Message, Erl())
        End Try

    End Sub

    ''' <summary>
    ''' Keeps miCount in step with the choice, so changing it during a run changes how many pings
    ''' are left.
    ''' </summary>
    Private Sub cboRetries_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRetries.SelectedIndexChanged
        Try
            miCount = NumberOfRetries()
        Catch
        End Try

    End Sub


    ''' <summary>
    ''' Adds the entered address to the saved comma-joined list unless it is already there, compared
    ''' trimmed and without regard to case. The list keeps a trailing comma. It is saved even when
    ''' nothing was added, and the combo is then reloaded.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            Dim sAddresses As String = GetSetting(My.Application.Info.AssemblyName, "Settings", "Addresses", "")
            If cboAddress.Text.Trim <> "" Then
                Dim sCurrentAddresses() As String = GetSetting(My.Application.Info.AssemblyName, "Settings", "Addresses", "").Split(",")
                Dim bExists As Boolean = False
                For Each MyAddress As String In sCurrentAddresses
                    If MyAddress.Trim.ToLower = cboAddress.Text.Trim.ToLower Then
                        bExists = True
                    End If
                Next
                If Not bExists Then
                    sAddresses = sAddresses & cboAddress.Text & ","
                End If
            End If
            SaveSetting(My.Application.Info.AssemblyName, "Settings", "Addresses", sAddresses)
            LoadCombo()
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "cmdSave_Click", ex.Message, Erl())
        End Try

    End Sub

    ''' <summary>
    ''' Fills the combo again from the saved list. Empty parts, such as the one after the trailing
    ''' comma, and exact duplicates are skipped. The typed text comes back trimmed and in lower
    ''' case. With no saved addresses, a default host is shown instead.
    ''' </summary>
    Private Sub LoadCombo()
        Try
            Dim sCurrent As String = cboAddress.Text.Trim.ToLower
            cboAddress.Items.Clear()
            Dim sLoadCombo() As String = GetSetting(My.Application.Info.AssemblyName, "Settings", "Addresses", "").Split(",")
            For Each MyAdd As String In sLoadCombo
                If MyAdd.Trim <> "" Then
                    If EntryExists(MyAdd) Then
                    Else
                        cboAddress.Items.Add(MyAdd)
                    End If
                End If
            Next
            If cboAddress.Items.Count > 0 Then
                cboAddress.Text = sCurrent
            Else
                cboAddress.Text = "www.google.com"
            End If
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "LoadCombo", ex.Message, Erl())
        End Try

    End Sub

    ''' <summary>
    ''' Compares exactly, so case counts here, unlike the check in cmdSave_Click.
    ''' </summary>
    Private Function EntryExists(ByVal sEntry As String) As Boolean
        Dim bRet As Boolean = False
        Try
            For iLoop As Integer = 0 To cboAddress.Items.Count - 1
                If cboAddress.Items(iLoop).ToString() = sEntry Then
                    bRet = True
                    Exit For
                End If
            Next
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "EntryExists", ex.Message, Erl())
        End Try

        Return bRet

    End Function

    ''' <summary>
    ''' Resets the field and the stat labels, because AddupStats2 reads its running totals back from
    ''' those labels. It then calls cmdPing_Click, which clears the list and starts a new run at
    ''' once unless the address is blank.
    ''' </summary>
    Private Sub cmdClearList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClearList.Click
        lTotalAvTime = 0
        lblAvTime.Text = 0
        lblBadCount.Text = 0
        lblGoodCount.Text = 0
        lblAvBadCount.Text = 0
        lblAvGoodCount.Text = 0
        lblCount.Text = 0
        lblLineCount.Text = 0
        lblRoundTrip.Text = 0
        lblStatus.Text = ""

        cmdPing_Click(Nothing, Nothing)
    End Sub
End Class
