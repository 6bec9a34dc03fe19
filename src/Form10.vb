' Fills a two-tab entry form from the main form and from a backslash-separated request string, and
' keeps each tab's day lists in step with the year-month picked on that tab. On load, both tabs
' get copies of two lists from Form1 and quarter-hour time lists are built. If data_sender is
' non-empty, its first part picks which tab is filled and enabled while the other tab is disabled.
' data_sender is cleared after use, so it must be set before the form loads and is read only once.
' Choosing a year-month in ComboBox2 or ComboBox13 rebuilds that tab's two day lists and resets
' its period text so the period ends on the month's last day.
Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports OnBarcode.Barcode.WinForms

Partial Public Class Form10
    Inherits System.Windows.Forms.Form

    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents LinkLabel6 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel5 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel8 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel7 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel10 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel9 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel12 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel11 As System.Windows.Forms.LinkLabel
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents WebBrowser10 As System.Windows.Forms.WebBrowser
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents LinkLabel3 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel4 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel13 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel14 As System.Windows.Forms.LinkLabel
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox68 As System.Windows.Forms.TextBox
    Friend WithEvents Button36 As System.Windows.Forms.Button
    Friend WithEvents Button35 As System.Windows.Forms.Button
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents WebBrowser19 As System.Windows.Forms.WebBrowser
    Friend WithEvents TextBox67 As System.Windows.Forms.TextBox

    Private Sub Form10_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim str As String = "", maxColumn As Integer = 0
        ComboBox2.Items.Clear() : ComboBox13.Items.Clear()
        ' Every item of Form1.ComboBox26 goes into both ComboBox2 (first tab) and ComboBox13
        ' (second tab), and the loop below does the same for ComboBox27 into ComboBox1 and
        ' ComboBox14, so both tabs offer the same choices.
        For i = 0 To Form1.ComboBox26.Items.Count - 1
            ComboBox2.Items.Add(Form1.ComboBox26.Items.Item(i))
            ComboBox13.Items.Add(Form1.ComboBox26.Items.Item(i))
        Next
        ComboBox1.Items.Clear() : ComboBox14.Items.Clear()
        For i = 0 To Form1.ComboBox27.Items.Count - 1
            ComboBox1.Items.Add(Form1.ComboBox27.Items.Item(i))
            ComboBox14.Items.Add(Form1.ComboBox27.Items.Item(i))
        Next

        ListBox1.Items.Clear() : ListBox2.Items.Clear()
        ' Each time list starts with a blank entry, so a time can be left unchosen.
        ComboBox4.Items.Clear() : ComboBox4.Items.Add("")
        ComboBox6.Items.Clear() : ComboBox6.Items.Add("")
        ComboBox11.Items.Clear() : ComboBox11.Items.Add("")
        ComboBox8.Items.Clear() : ComboBox8.Items.Add("")
        ' The 97 steps give quarter hours: the hour is i \ 4 and the minutes are (i Mod 4) * 15,
        ' so i = 5 gives "01.15" and the last step, i = 96, gives "24.00" to close a full day.
        For i = 0 To 96
            ComboBox4.Items.Add(Format(i \ 4, "00") & "." & Format((i Mod 4) * 15, "00"))
            ComboBox6.Items.Add(Format(i \ 4, "00") & "." & Format((i Mod 4) * 15, "00"))
            ComboBox11.Items.Add(Format(i \ 4, "00") & "." & Format((i Mod 4) * 15, "00"))
            ComboBox8.Items.Add(Format(i \ 4, "00") & "." & Format((i Mod 4) * 15, "00"))
        Next

        ' Fixed choice lists, each headed by a blank entry like the time lists.
        ComboBox9.Items.Clear() : ComboBox9.Items.Add("") : ComboBox9.Items.Add("ปรับแต่ง") : ComboBox9.Items.Add("ผิดปกติ-ใช้ Main") : ComboBox9.Items.Add("ผิดปกติ-ใช้ Back") : ComboBox9.Items.Add("ผิดปกติ-ใช้ Zero") : ComboBox9.Items.Add("อื่นๆ")
        ComboBox15.Items.Clear() : ComboBox15.Items.Add("") : ComboBox15.Items.Add("M") : ComboBox15.Items.Add("E") : ComboBox15.Items.Add("D") : ComboBox15.Items.Add("S") : ComboBox15.Items.Add("O")
        ComboBox7.Items.Clear() : ComboBox7.Items.Add("") : ComboBox7.Items.Add("DDTT") : ComboBox7.Items.Add("DTDT")

        ' Each list box starts with one blank entry, selected; a loaded request replaces this with
        ' its own entries plus a trailing blank.
        ListBox1.Items.Add("") : ListBox1.SelectedIndex = ListBox1.Items.Count - 1
        ListBox2.Items.Add("") : ListBox2.SelectedIndex = ListBox2.Items.Count - 1

        ' These copies from Form1 happen before the data_sender check, so they are made on every
        ' load, with or without a request.
        TextBox3.Text = Form1.TextBox7.Text : TextBox6.Text = Form1.TextBox7.Text
        TextBox4.Text = Form1.TextBox8.Text : TextBox5.Text = Form1.TextBox8.Text
        If data_sender = "" Then Exit Sub
        ' The request is read by position with "\" as the separator: part 1 picks the tab, parts 2
        ' and 3 fill the two combo boxes, part 4 a text box, part 5 the list and part 6 the period
        ' text.
        If inString(data_sender, "\", 1) = "PAGE01" Then
            TabControl1.SelectTab(0)
            ComboBox1.Text = inString(data_sender, "\", 2)
            ' If setting this text raises ComboBox2_SelectedIndexChanged, the default sentence
            ' that handler writes to TextBox2 is overwritten, because TextBox2 is set from part 6
            ' further down.
            ComboBox2.Text = inString(data_sender, "\", 3)
            TextBox1.Text = inString(data_sender, "\", 4)
            str = inString(data_sender, "\", 5)
            ListBox1.Items.Clear()
            ' Part 5 is split on ";" and each non-empty piece is added back with its ";" restored.
            ' For example, "a;;b" gives "a;" and "b;", since the empty middle piece is skipped.
            maxColumn = Module1.maxColumn(str, ";")
            For i = 1 To maxColumn
                Dim s As String = ""
                s = inString(str, ";", i)
                If s <> "" Then ListBox1.Items.Add(s & ";")
            Next
            ListBox1.Items.Add("") : ListBox1.SelectedIndex = ListBox1.Items.Count - 1
            ' "[[SHOW]]" anywhere in part 6 only sets the check box; the marker is removed so it
            ' never appears in the text box.
            If InStr(1, inString(data_sender, "\", 6), "[[SHOW]]") > 0 Then
                TextBox2.Text = Replace(inString(data_sender, "\", 6), "[[SHOW]]", "")
                CheckBox1.Checked = True
            Else
                TextBox2.Text = inString(data_sender, "\", 6)
                CheckBox1.Checked = False
            End If
            ' Only the tab the request was for stays usable.
            TabControl1.TabPages(0).Enabled = True
            TabControl1.TabPages(1).Enabled = False
        Else
            ' Any first part other than "PAGE01" fills the second tab, using the same part layout
            ' but the second tab's controls.
            TabControl1.SelectTab(1)
            ComboBox14.Text = inString(data_sender, "\", 2)
            ComboBox13.Text = inString(data_sender, "\", 3)
            TextBox9.Text = inString(data_sender, "\", 4)
            str = inString(data_sender, "\", 5)
            ListBox2.Items.Clear()
            maxColumn = Module1.maxColumn(str, ";")
            For i = 1 To maxColumn
                Dim s As String = ""
                s = inString(str, ";", i)
                If s <> "" Then ListBox2.Items.Add(s & ";")
            Next
            ListBox2.Items.Add("") : ListBox2.SelectedIndex = ListBox2.Items.Count - 1
            If InStr(1, inString(data_sender, "\", 6), "[[SHOW]]") > 0 Then
                TextBox7.Text = Replace(inString(data_sender, "\", 6), "[[SHOW]]", "")
                CheckBox2.Checked = True
            Else
                TextBox7.Text = inString(data_sender, "\", 6)
                CheckBox2.Checked = False
            End If
            TabControl1.TabPages(0).Enabled = False
            TabControl1.TabPages(1).Enabled = True
        End If
        ' Clearing the request means the form loads empty next time unless a caller sets
        ' data_sender again.
        data_sender = ""
    End Sub

    ''' <summary>
    ''' Builds the first tab's day lists from the "year-month" text in ComboBox2, where the year is
    ''' given with 543 added.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        Dim d As Integer = 0, y As Integer = 0
        ' Subtracting 543 gives the year used in the leap test. For example, a first part of 2600
        ' gives 2057; 2057 Mod 4 is 1, so February gets 28 days.
        y = CInt(CDbl(inString(ComboBox2.Text, "-", 1)) * 1 - 543)
        d = CInt(CDbl(inString(ComboBox2.Text, "-", 2)) * 1)
        ' There is no Case Else, so a month number outside 1 to 12 leaves MaxDay at whatever value
        ' it already held.
        Select Case d
            Case 1
                MaxDay = 31
            Case 2
                If y Mod 4 = 0 Then
                    MaxDay = 29
                Else
                    MaxDay = 28
                End If
            Case 3
                MaxDay = 31
            Case 4
                MaxDay = 30
            Case 5
                MaxDay = 31
            Case 6
                MaxDay = 30
            Case 7
                MaxDay = 31
            Case 8
                MaxDay = 31
            Case 9
                MaxDay = 30
            Case 10
                MaxDay = 31
            Case 11
                MaxDay = 30
            Case 12
                MaxDay = 31
        End Select
        ' Both day lists are cleared and rebuilt together with a leading blank, so their days
        ' always match the chosen month: "01" through MaxDay.
        ComboBox3.Items.Clear() : ComboBox3.Items.Add("") : ComboBox5.Items.Clear() : ComboBox5.Items.Add("")
        For i = 1 To MaxDay
            ComboBox3.Items.Add(Format(i, "00")) : ComboBox5.Items.Add(Format(i, "00"))
        Next

        ' Resets the first tab's period text to run from day 01 at 00.00 to the last day at 24.00,
        ' replacing any text typed or loaded earlier.
        TextBox2.Text = "ช่วงการซื้อขายตั้งแต่วันที่ 01 เวลา 00.00 น. ถึงวันที่ " & MaxDay & " เวลา 24.00 น."

    End Sub

    ''' <summary>
    ''' Mirrors ComboBox2_SelectedIndexChanged for the second tab, filling ComboBox12 and ComboBox10
    ''' and resetting TextBox7. Both handlers write the same MaxDay value, so whichever runs last
    ''' sets it.
    ''' </summary>
    Private Sub ComboBox13_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox13.SelectedIndexChanged
        Dim d As Integer = 0, y As Integer = 0
        y = CInt(CDbl(inString(ComboBox13.Text, "-", 1)) * 1 - 543)
        d = CInt(CDbl(inString(ComboBox13.Text, "-", 2)) * 1)
        Select Case d
            Case 1
                MaxDay = 31
            Case 2
                If y Mod 4 = 0 Then
                    MaxDay = 29
                Else
                    MaxDay = 28
                End If
            Case 3
                MaxDay = 31
            Case 4
                MaxDay = 30
            Case 5
                MaxDay = 31
            Case 6
                MaxDay = 30
            Case 7
                MaxDay = 31
            Case 8
                MaxDay = 31
            Case 9
                MaxDay = 30
            Case 10
                MaxDay = 31
            Case 11
                MaxDay = 30
            Case 12
                MaxDay = 31
        End Select
        ComboBox12.Items.Clear() : ComboBox12.Items.Add("") : ComboBox10.Items.Clear() : ComboBox10.Items.Add("")
        For i = 1 To MaxDay
            ComboBox12.Items.Add(Format(i, "00")) : ComboBox10.Items.Add(Format(i, "00"))
        Next

        TextBox7.Text = "ช่วงการซื้อขายตั้งแต่วันที่ 01 เวลา 00.00 น. ถึงวันที่ " & MaxDay & " เวลา 24.00 น."
    End Sub

End Class
