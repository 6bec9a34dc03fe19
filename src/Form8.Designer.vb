<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form8
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.TextBox28 = New System.Windows.Forms.TextBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.TextBox17 = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.TextBox16 = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.TextBox15 = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.TextBox14 = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.TextBox13 = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.TextBox12 = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.TextBox11 = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.TextBox10 = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.TextBox9 = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.TextBox8 = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.TextBox7 = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.TextBox6 = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.TextBox5 = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.TextBox4 = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label82 = New System.Windows.Forms.Label
        Me.WebBrowser18 = New System.Windows.Forms.WebBrowser
        Me.TextBox27 = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.TextBox26 = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.TextBox25 = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.TextBox24 = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.TextBox23 = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.TextBox22 = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.TextBox21 = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.TextBox20 = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.TextBox19 = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.TextBox18 = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Button1 = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TextBox28)
        Me.GroupBox1.Controls.Add(Me.Label28)
        Me.GroupBox1.Controls.Add(Me.TextBox17)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.TextBox16)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.TextBox15)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.TextBox14)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.TextBox13)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.TextBox12)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.TextBox11)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.TextBox10)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.TextBox9)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.TextBox8)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.TextBox7)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.TextBox6)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.TextBox5)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.TextBox4)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.TextBox3)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.TextBox2)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.TextBox1)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(352, 576)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "ข้อมูลนำส่งจากผู้ขาย"
        '
        'TextBox28
        '
        Me.TextBox28.Location = New System.Drawing.Point(152, 480)
        Me.TextBox28.Name = "TextBox28"
        Me.TextBox28.ReadOnly = True
        Me.TextBox28.Size = New System.Drawing.Size(192, 20)
        Me.TextBox28.TabIndex = 16
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(8, 482)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(136, 16)
        Me.Label28.TabIndex = 102
        Me.Label28.Text = "ไฟล์สิ่งแนบที่นำส่ง"
        '
        'TextBox17
        '
        Me.TextBox17.Location = New System.Drawing.Point(152, 544)
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox17.ReadOnly = True
        Me.TextBox17.Size = New System.Drawing.Size(192, 20)
        Me.TextBox17.TabIndex = 17
        Me.ToolTip1.SetToolTip(Me.TextBox17, "รูปแบบ: R=ออนไลน์ / N=ตามปกติ")
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(8, 546)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(136, 16)
        Me.Label17.TabIndex = 100
        Me.Label17.Text = "รหัสนำส่งออนไลน์"
        '
        'TextBox16
        '
        Me.TextBox16.Location = New System.Drawing.Point(152, 520)
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.ReadOnly = True
        Me.TextBox16.Size = New System.Drawing.Size(192, 20)
        Me.TextBox16.TabIndex = 16
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(8, 522)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(136, 16)
        Me.Label16.TabIndex = 98
        Me.Label16.Text = "เลขที่หนังสือนำส่ง"
        '
        'TextBox15
        '
        Me.TextBox15.Location = New System.Drawing.Point(152, 440)
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.ReadOnly = True
        Me.TextBox15.Size = New System.Drawing.Size(192, 20)
        Me.TextBox15.TabIndex = 15
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(8, 442)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(136, 16)
        Me.Label15.TabIndex = 96
        Me.Label15.Text = "ไฟล์อ้างอิงในระบบ #3"
        '
        'TextBox14
        '
        Me.TextBox14.Location = New System.Drawing.Point(152, 416)
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.ReadOnly = True
        Me.TextBox14.Size = New System.Drawing.Size(192, 20)
        Me.TextBox14.TabIndex = 14
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(8, 418)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(136, 16)
        Me.Label14.TabIndex = 94
        Me.Label14.Text = "ไฟล์อ้างอิงในระบบ #2"
        '
        'TextBox13
        '
        Me.TextBox13.Location = New System.Drawing.Point(152, 392)
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.ReadOnly = True
        Me.TextBox13.Size = New System.Drawing.Size(192, 20)
        Me.TextBox13.TabIndex = 13
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(8, 394)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(136, 16)
        Me.Label13.TabIndex = 92
        Me.Label13.Text = "ไฟล์อ้างอิงในระบบ #1"
        '
        'TextBox12
        '
        Me.TextBox12.Location = New System.Drawing.Point(152, 320)
        Me.TextBox12.Multiline = True
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.ReadOnly = True
        Me.TextBox12.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox12.Size = New System.Drawing.Size(192, 48)
        Me.TextBox12.TabIndex = 12
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(8, 322)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(136, 16)
        Me.Label12.TabIndex = 90
        Me.Label12.Text = "หมายเหตุที่เอกสาร"
        '
        'TextBox11
        '
        Me.TextBox11.Location = New System.Drawing.Point(152, 296)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.ReadOnly = True
        Me.TextBox11.Size = New System.Drawing.Size(192, 20)
        Me.TextBox11.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.TextBox11, "หน่วย: บาท")
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(8, 298)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(136, 16)
        Me.Label11.TabIndex = 88
        Me.Label11.Text = "จำนวนเงินรวม VAT ()"
        '
        'TextBox10
        '
        Me.TextBox10.Location = New System.Drawing.Point(152, 272)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.ReadOnly = True
        Me.TextBox10.Size = New System.Drawing.Size(192, 20)
        Me.TextBox10.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.TextBox10, "หน่วย: บาท")
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(8, 274)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(136, 16)
        Me.Label10.TabIndex = 86
        Me.Label10.Text = "จำนวนเงินค่า VAT ()"
        '
        'TextBox9
        '
        Me.TextBox9.Location = New System.Drawing.Point(152, 248)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.ReadOnly = True
        Me.TextBox9.Size = New System.Drawing.Size(192, 20)
        Me.TextBox9.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.TextBox9, "หน่วย: %")
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(8, 250)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(136, 16)
        Me.Label9.TabIndex = 84
        Me.Label9.Text = "VAT (%)"
        '
        'TextBox8
        '
        Me.TextBox8.Location = New System.Drawing.Point(152, 224)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.ReadOnly = True
        Me.TextBox8.Size = New System.Drawing.Size(192, 20)
        Me.TextBox8.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.TextBox8, "หน่วย: บาท")
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(8, 226)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(136, 16)
        Me.Label8.TabIndex = 82
        Me.Label8.Text = "จำนวนเงินค่าสินค้า ()"
        '
        'TextBox7
        '
        Me.TextBox7.Location = New System.Drawing.Point(152, 200)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.ReadOnly = True
        Me.TextBox7.Size = New System.Drawing.Size(192, 20)
        Me.TextBox7.TabIndex = 7
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(8, 202)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(136, 16)
        Me.Label7.TabIndex = 80
        Me.Label7.Text = "สินค้าที่จำหน่ายให้กับผู้ซื้อ"
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(152, 176)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.ReadOnly = True
        Me.TextBox6.Size = New System.Drawing.Size(192, 20)
        Me.TextBox6.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.TextBox6, "รูปแบบ: dd/MM/yyyy (ปี พ.ศ.)")
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 178)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(136, 16)
        Me.Label6.TabIndex = 78
        Me.Label6.Text = "เอกสารลงวันที่"
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(152, 152)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.ReadOnly = True
        Me.TextBox5.Size = New System.Drawing.Size(192, 20)
        Me.TextBox5.TabIndex = 5
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 154)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(136, 16)
        Me.Label5.TabIndex = 76
        Me.Label5.Text = "เอกสารลงเลขที่ [Tax.INV]"
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(152, 128)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.ReadOnly = True
        Me.TextBox4.Size = New System.Drawing.Size(192, 20)
        Me.TextBox4.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 130)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(136, 16)
        Me.Label4.TabIndex = 74
        Me.Label4.Text = "ประเภทเอกสาร"
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(152, 88)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.ReadOnly = True
        Me.TextBox3.Size = New System.Drawing.Size(192, 20)
        Me.TextBox3.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 90)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(136, 16)
        Me.Label3.TabIndex = 72
        Me.Label3.Text = "รหัสผู้ขาย"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(152, 64)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.ReadOnly = True
        Me.TextBox2.Size = New System.Drawing.Size(192, 20)
        Me.TextBox2.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 66)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(136, 16)
        Me.Label2.TabIndex = 70
        Me.Label2.Text = "ชื่อย่อผู้ขาย"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(152, 24)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(192, 20)
        Me.TextBox1.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(136, 16)
        Me.Label1.TabIndex = 68
        Me.Label1.Text = "ปี-เดือน"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label82)
        Me.GroupBox2.Controls.Add(Me.WebBrowser18)
        Me.GroupBox2.Controls.Add(Me.TextBox27)
        Me.GroupBox2.Controls.Add(Me.Label27)
        Me.GroupBox2.Controls.Add(Me.TextBox26)
        Me.GroupBox2.Controls.Add(Me.Label26)
        Me.GroupBox2.Controls.Add(Me.TextBox25)
        Me.GroupBox2.Controls.Add(Me.Label25)
        Me.GroupBox2.Controls.Add(Me.TextBox24)
        Me.GroupBox2.Controls.Add(Me.Label24)
        Me.GroupBox2.Controls.Add(Me.TextBox23)
        Me.GroupBox2.Controls.Add(Me.Label23)
        Me.GroupBox2.Controls.Add(Me.TextBox22)
        Me.GroupBox2.Controls.Add(Me.Label22)
        Me.GroupBox2.Controls.Add(Me.TextBox21)
        Me.GroupBox2.Controls.Add(Me.Label21)
        Me.GroupBox2.Controls.Add(Me.TextBox20)
        Me.GroupBox2.Controls.Add(Me.Label20)
        Me.GroupBox2.Controls.Add(Me.TextBox19)
        Me.GroupBox2.Controls.Add(Me.Label19)
        Me.GroupBox2.Controls.Add(Me.TextBox18)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Location = New System.Drawing.Point(368, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(352, 576)
        Me.GroupBox2.TabIndex = 18
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "ข้อมูลจากระบบ zenratix."
        '
        'Label82
        '
        Me.Label82.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label82.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label82.Location = New System.Drawing.Point(152, 480)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(192, 20)
        Me.Label82.TabIndex = 224
        Me.Label82.Text = "กรุณาแก้ไขข้อมูลด้วยความระมัดระวัง"
        Me.Label82.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'WebBrowser18
        '
        Me.WebBrowser18.Location = New System.Drawing.Point(8, 328)
        Me.WebBrowser18.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser18.Name = "WebBrowser18"
        Me.WebBrowser18.Size = New System.Drawing.Size(112, 40)
        Me.WebBrowser18.TabIndex = 223
        Me.WebBrowser18.Url = New System.Uri("", System.UriKind.Relative)
        Me.WebBrowser18.Visible = False
        '
        'TextBox27
        '
        Me.TextBox27.Location = New System.Drawing.Point(152, 544)
        Me.TextBox27.Name = "TextBox27"
        Me.TextBox27.ReadOnly = True
        Me.TextBox27.Size = New System.Drawing.Size(192, 20)
        Me.TextBox27.TabIndex = 28
        Me.ToolTip1.SetToolTip(Me.TextBox27, "รูปแบบ: dd/MM/yyyy HH:mm:ss")
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(8, 546)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(136, 16)
        Me.Label27.TabIndex = 92
        Me.Label27.Text = "วันเดือนปีและเวลา ที่บันทึก"
        '
        'TextBox26
        '
        Me.TextBox26.Location = New System.Drawing.Point(152, 520)
        Me.TextBox26.Name = "TextBox26"
        Me.TextBox26.ReadOnly = True
        Me.TextBox26.Size = New System.Drawing.Size(192, 20)
        Me.TextBox26.TabIndex = 27
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(8, 522)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(136, 16)
        Me.Label26.TabIndex = 90
        Me.Label26.Text = "ผู้จัดทำเอกสาร (รหัสผู้ใช้)"
        '
        'TextBox25
        '
        Me.TextBox25.Location = New System.Drawing.Point(152, 440)
        Me.TextBox25.Name = "TextBox25"
        Me.TextBox25.Size = New System.Drawing.Size(192, 20)
        Me.TextBox25.TabIndex = 26
        Me.ToolTip1.SetToolTip(Me.TextBox25, "รูปแบบ: A=ใช้งานอยู่ / D (dd/MM/yyyy HH:mm:ss by Username)")
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(8, 444)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(136, 16)
        Me.Label25.TabIndex = 88
        Me.Label25.Text = "การคงอยู่ของเอกสาร"
        '
        'TextBox24
        '
        Me.TextBox24.Location = New System.Drawing.Point(152, 416)
        Me.TextBox24.Name = "TextBox24"
        Me.TextBox24.Size = New System.Drawing.Size(192, 20)
        Me.TextBox24.TabIndex = 25
        Me.ToolTip1.SetToolTip(Me.TextBox24, "รูปแบบ: dd/MM/yyyy HH:mm:ss by Username")
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(8, 418)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(136, 16)
        Me.Label24.TabIndex = 86
        Me.Label24.Text = "รับทราบผลตรวจสอบ"
        '
        'TextBox23
        '
        Me.TextBox23.Location = New System.Drawing.Point(152, 128)
        Me.TextBox23.Name = "TextBox23"
        Me.TextBox23.Size = New System.Drawing.Size(192, 20)
        Me.TextBox23.TabIndex = 22
        Me.ToolTip1.SetToolTip(Me.TextBox23, "รูปแบบ: Username dd/MM/yyyy HH:mm:ss")
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(8, 130)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(136, 16)
        Me.Label23.TabIndex = 84
        Me.Label23.Text = "รายละเอียดผู้ตรวจสอบ"
        '
        'TextBox22
        '
        Me.TextBox22.Location = New System.Drawing.Point(152, 152)
        Me.TextBox22.Multiline = True
        Me.TextBox22.Name = "TextBox22"
        Me.TextBox22.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox22.Size = New System.Drawing.Size(192, 216)
        Me.TextBox22.TabIndex = 23
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(8, 154)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(136, 16)
        Me.Label22.TabIndex = 82
        Me.Label22.Text = "รายละเอียดผลตรวจสอบ"
        '
        'TextBox21
        '
        Me.TextBox21.Location = New System.Drawing.Point(152, 392)
        Me.TextBox21.Name = "TextBox21"
        Me.TextBox21.Size = New System.Drawing.Size(192, 20)
        Me.TextBox21.TabIndex = 24
        Me.ToolTip1.SetToolTip(Me.TextBox21, "หน่วย: บาท (ไม่รวม VAT)")
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(8, 394)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(136, 16)
        Me.Label21.TabIndex = 80
        Me.Label21.Text = "จำนวนเงินที่ตรวจได้ ()"
        '
        'TextBox20
        '
        Me.TextBox20.Location = New System.Drawing.Point(152, 24)
        Me.TextBox20.Name = "TextBox20"
        Me.TextBox20.Size = New System.Drawing.Size(192, 20)
        Me.TextBox20.TabIndex = 19
        Me.ToolTip1.SetToolTip(Me.TextBox20, "รูปแบบ: X/5 โดย X=0,1,2,3,4,5")
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(8, 26)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(136, 16)
        Me.Label20.TabIndex = 78
        Me.Label20.Text = "สถานภาพเอกสาร"
        '
        'TextBox19
        '
        Me.TextBox19.Location = New System.Drawing.Point(152, 88)
        Me.TextBox19.Name = "TextBox19"
        Me.TextBox19.Size = New System.Drawing.Size(192, 20)
        Me.TextBox19.TabIndex = 21
        Me.ToolTip1.SetToolTip(Me.TextBox19, "รูปแบบ: dd/MM/yyyy (ปี พ.ศ.)")
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(8, 90)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(136, 16)
        Me.Label19.TabIndex = 76
        Me.Label19.Text = "zenratix. รับลงวันที่"
        '
        'TextBox18
        '
        Me.TextBox18.Location = New System.Drawing.Point(152, 64)
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.Size = New System.Drawing.Size(192, 20)
        Me.TextBox18.TabIndex = 20
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(8, 66)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(136, 16)
        Me.Label18.TabIndex = 74
        Me.Label18.Text = "zenratix. รับลงเลขที่"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Silver
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Location = New System.Drawing.Point(8, 592)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(712, 40)
        Me.Panel1.TabIndex = 29
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(8, 8)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(696, 23)
        Me.Button1.TabIndex = 30
        Me.Button1.Text = "ตกลง"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Form8
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(729, 641)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form8"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "แก้ไขข้อมูล #"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox17 As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents TextBox16 As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents TextBox15 As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents TextBox14 As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox27 As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents TextBox26 As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents TextBox25 As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents TextBox24 As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents TextBox23 As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents TextBox22 As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents TextBox21 As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents TextBox20 As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents TextBox19 As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents TextBox18 As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents WebBrowser18 As System.Windows.Forms.WebBrowser
    Friend WithEvents TextBox28 As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label82 As System.Windows.Forms.Label
End Class
