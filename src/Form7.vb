' A dialog that collects a tax invoice number, an invoice date and, for the invoice document type,
' whether PAGE01 and PAGE03 are pen-signed or electronic. Load resets the shared fields
' ModifiedApplication, ModifiedTxInvNumber and ModifiedInvoiceDate, clears the choices and enables
' controls according to selections on Form1. Confirm validates the input, writes a signature note
' into Form1.TextBox55, fills the shared fields and closes. Cancel clears the fields and closes,
' so the form leaves its outcome only in those fields.
Imports System.Data.SqlClient 'Imports SQL class
Imports System.Data.OleDb 'ลิงค์ตัว DB
Imports System.IO 'ลิงค์ File IO ต่าง ๆ รวมถึงต้องใช้ถ้าจะอ่านการ์ดชิพ
Imports System.Net.Mail 'ใช้ Email
Imports System.Net 'ใช้ Email
Imports System.Text 'ใช้ Email
Imports OnBarcode.Barcode.WinForms
Imports System.Drawing.BufferedGraphics
Imports System.Drawing.BufferedGraphicsContext
Imports System.Drawing.Drawing2D

Public Class Form7

    ''' <summary>
    ''' Every check runs before anything is written, so a rejected click leaves Form1 and the shared
    ''' fields untouched. The length limit counts characters: 15 passes and 16 is rejected.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        'กำหนดมาตรฐานว่าตกลงแล้ว -->(1)ใน  Module และ (2)แสดงผลหน้า Form หลัก

        'ตรวจสอบเลขที่ใบกำกับภาษี ห้ามอักขระพิเศษ
        If CheckConstrainInput(TextBox52.Text) > 0 Then MsgBox("เลขที่ใบกำกับภาษี: ห้ามวรรค, ห้ามแท็ป และห้ามอักขระพิเศษทั้งหมด ยกเว้น .-_/", MsgBoxStyle.Exclamation, "คำเตือน: ไม่สามารถดำเนินการต่อได้!") : Exit Sub
        'ตรวจสอบอักขระเลขที่ใบกำกับภาษี ห้ามเกิน 15 ตัวอักษร
        If Len(TextBox52.Text) > 15 Then MsgBox("เลขที่ใบกำกับภาษี: จำนวนอักขระต้องไม่เกิน 15 ตัวอักษร", MsgBoxStyle.Exclamation, "คำเตือน: ไม่สามารถดำเนินการต่อได้!") : Exit Sub

        'ถ้าเป็นใบแจ้งหนี้ ให้บังคับเลือก PAGE01 และ PAGE03 ด้วย
        If Form1.ComboBox14.Text = "ใบแจ้งหนี้" Then
            ' A pen or electronic choice is demanded only for the invoice document type. For other
            ' types, load disables both radio pairs.
            If RadioButton1.Checked = False And RadioButton2.Checked = False Then MsgBox("ใบรับรองมาตรวัดฯยังว่าง", MsgBoxStyle.Exclamation, "คำเตือน: ไม่สามารถดำเนินการต่อได้!") : Exit Sub
            ' InStr returns 0 when the text is absent. So "<= 0" means Form1.TextBox50 lacks ":
            ' SPP Non firm", and only then is a PAGE03 choice required.
            If InStr(1, Form1.TextBox50.Text, ": SPP Non firm") <= 0 Then 'SPP Non firm ไม่ใช้ใบรับรองเหตุการณ์
                If RadioButton3.Checked = False And RadioButton4.Checked = False Then MsgBox("ใบรับรองเหตุการณ์ยังว่าง", MsgBoxStyle.Exclamation, "คำเตือน: ไม่สามารถดำเนินการต่อได้!") : Exit Sub
            End If
        End If

        'ตรวจสอบสถานะของ PAGE01 และ PAGE03
        PAGE01_PenSignature = True
        ' Both flags default to True. Non-invoice types, and PAGE03 under SPP Non firm, therefore
        ' count as pen-signed and add nothing to the note.
        PAGE03_PenSignature = True

        If Form1.ComboBox14.Text = "ใบแจ้งหนี้" Then
            If RadioButton1.Checked = True Then PAGE01_PenSignature = True  'PAGE01 เขียนมือ
            If RadioButton2.Checked = True Then PAGE01_PenSignature = False 'PAGE01 Electronic
            If InStr(1, Form1.TextBox50.Text, ": SPP Non firm") <= 0 Then 'SPP Non firm ไม่ใช้ใบรับรองเหตุการณ์
                If RadioButton3.Checked = True Then PAGE03_PenSignature = True  'PAGE03 เขียนมือ
                If RadioButton4.Checked = True Then PAGE03_PenSignature = False 'PAGE03 Electronic
            End If
        End If

        'PAGE01_PenSignature = true:PAGE03_PenSignature = false  -> อนึ่ง สิ่งแนบต่าง ๆ ลงนามเป็นอิเล็กทรอนิกส์ ยกเว้น PAGE01
        'PAGE01_PenSignature = false:PAGE03_PenSignature = true  -> อนึ่ง สิ่งแนบต่าง ๆ ลงนามเป็นอิเล็กทรอนิกส์ ยกเว้น PAGE03
        'PAGE01_PenSignature = false:PAGE03_PenSignature = false -> อนึ่ง สิ่งแนบต่าง ๆ ลงนามเป็นอิเล็กทรอนิกส์
        Dim SignatureNote As String = ""
        ' Exactly one of the four conditions matches, and only both-pen gives an empty note. For
        ' example, RadioButton2 with RadioButton3 means PAGE01 is electronic and PAGE03 is
        ' pen-signed, so the note names PAGE01 alone.
        If PAGE01_PenSignature = True And PAGE03_PenSignature = True Then SignatureNote = ""
        If PAGE01_PenSignature = True And PAGE03_PenSignature = False Then SignatureNote = "สิ่งแนบ 'รายงานเหตุการณ์ที่กระทบต่อการซื้อขายไฟฟ้าฯ (PAGE03)' เป็นเอกสารที่ลงนามแบบอิเล็กทรอนิกส์"
        If PAGE01_PenSignature = False And PAGE03_PenSignature = True Then SignatureNote = "สิ่งแนบ 'รายงานปริมาณพลังงานไฟฟ้าที่ซื้อขายจริงสุทธิฯ (PAGE01)' เป็นเอกสารที่ลงนามแบบอิเล็กทรอนิกส์"
        If PAGE01_PenSignature = False And PAGE03_PenSignature = False Then SignatureNote = "สิ่งแนบ 'รายงานปริมาณพลังงานไฟฟ้าที่ซื้อขายจริงสุทธิฯ (PAGE01)' และ 'รายงานเหตุการณ์ที่กระทบต่อการซื้อขายไฟฟ้าฯ (PAGE03)' เป็นเอกสารที่ลงนามแบบอิเล็กทรอนิกส์"

        ' A lone "-" is a placeholder and is replaced. Any other text is kept, and a note is
        ' added after " อนึ่ง ".
        If Trim(Form1.TextBox55.Text) = "-" Then
            Form1.TextBox55.Text = SignatureNote
        ElseIf SignatureNote <> "" Then
            ' When the note is empty and the text is not a lone "-", TextBox55 is left as it was.
            Form1.TextBox55.Text = Form1.TextBox55.Text & " อนึ่ง " & SignatureNote
        End If

        ' The success flag is set only after Form1 has been updated. The date is stored as
        ' two-digit day, two-digit month and four-digit year, separated by slashes.
        ModifiedApplication = True
        ModifiedTxInvNumber = TextBox52.Text
        ModifiedInvoiceDate = Format(DateTimePicker1.Value, "dd/MM/yyyy")
        Me.Close()
    End Sub

    ''' <summary>
    ''' Cancel clears the stored date to an empty string, whereas load seeds it from
    ''' Form1.TextBox53.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ModifiedApplication = False
        ModifiedTxInvNumber = ""
        ModifiedInvoiceDate = ""
        Me.Close()
    End Sub

    ''' <summary>
    ''' The date starts as Form1's existing text, so it only changes if confirm overwrites it.
    ''' </summary>
    Private Sub Form7_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ModifiedApplication = False
        ModifiedTxInvNumber = ""
        ModifiedInvoiceDate = Form1.TextBox53.Text

        TextBox52.Text = ""
        DateTimePicker1.Value = Form1.DateTimePicker1.Value

        ' The picker is editable only when Form1.RadioButton4 is checked. Otherwise confirm still
        ' stores the picker's value, which was copied from Form1.DateTimePicker1.
        If Form1.RadioButton4.Checked = True Then
            DateTimePicker1.Enabled = True
            Label4.Enabled = True
            Label5.Enabled = True
            Label102.Enabled = True
        Else
            DateTimePicker1.Enabled = False
            Label4.Enabled = False
            Label5.Enabled = False
            Label102.Enabled = False
        End If

        ' Unchecking all four buttons forces a fresh choice each time the form opens. Confirm
        ' rejects an untouched pair whenever that pair is required.
        Label138.Text = ""
        RadioButton1.Checked = False
        RadioButton2.Checked = False
        RadioButton3.Checked = False
        RadioButton4.Checked = False

        ' Every control is enabled first and then disabled case by case below, so state from an
        ' earlier opening does not carry over.
        Label8.Enabled = True
        Label10.Enabled = True
        Label13.Enabled = True
        Panel1.Enabled = True
        RadioButton1.Enabled = True
        RadioButton2.Enabled = True

        Label9.Enabled = True
        Label12.Enabled = True
        Label14.Enabled = True
        Panel2.Enabled = True
        RadioButton3.Enabled = True
        RadioButton4.Enabled = True

        ' Under SPP Non firm only the PAGE03 group is disabled. For non-invoice types both groups
        ' are disabled.
        If Form1.ComboBox14.Text = "ใบแจ้งหนี้" Then
            If InStr(1, Form1.TextBox50.Text, ": SPP Non firm") > 0 Then 'SPP Non firm ไม่ใช้ใบรับรองเหตุการณ์
                Label9.Enabled = False
                Label12.Enabled = False
                Label14.Enabled = False
                Panel2.Enabled = False
                RadioButton3.Enabled = False
                RadioButton4.Enabled = False
            End If
        Else
            Label8.Enabled = False
            Label10.Enabled = False
            Label13.Enabled = False
            Panel1.Enabled = False
            RadioButton1.Enabled = False
            RadioButton2.Enabled = False

            Label9.Enabled = False
            Label12.Enabled = False
            Label14.Enabled = False
            Panel2.Enabled = False
            RadioButton3.Enabled = False
            RadioButton4.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Setting the text fires TextBox52_TextChanged, which refreshes the character counter.
    ''' </summary>
    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click
        TextBox52.Text = ModifiedTxInvNumber_Previous
    End Sub

    ''' <summary>
    ''' This live counter shows the length in red above 15, matching confirm's limit; for example,
    ''' 16 characters show "16" in red. Empty text clears the label.
    ''' </summary>
    Private Sub TextBox52_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox52.TextChanged
        If TextBox52.Text = "" Then Label138.Text = "" : Exit Sub
        Label138.Text = CStr(Len(TextBox52.Text))
        If Len(TextBox52.Text) > 15 Then
            Label138.ForeColor = Color.Red
        Else
            Label138.ForeColor = Color.Blue
        End If
    End Sub
End Class
