<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form10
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
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel13 = New System.Windows.Forms.LinkLabel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.LinkLabel3 = New System.Windows.Forms.LinkLabel()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.ComboBox4 = New System.Windows.Forms.ComboBox()
        Me.ComboBox5 = New System.Windows.Forms.ComboBox()
        Me.ComboBox6 = New System.Windows.Forms.ComboBox()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.ComboBox9 = New System.Windows.Forms.ComboBox()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.LinkLabel5 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel6 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel9 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel10 = New System.Windows.Forms.LinkLabel()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TextBox67 = New System.Windows.Forms.TextBox()
        Me.TextBox68 = New System.Windows.Forms.TextBox()
        Me.Button35 = New System.Windows.Forms.Button()
        Me.Button36 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.ComboBox14 = New System.Windows.Forms.ComboBox()
        Me.ComboBox13 = New System.Windows.Forms.ComboBox()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel14 = New System.Windows.Forms.LinkLabel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.LinkLabel4 = New System.Windows.Forms.LinkLabel()
        Me.ListBox2 = New System.Windows.Forms.ListBox()
        Me.ComboBox12 = New System.Windows.Forms.ComboBox()
        Me.ComboBox11 = New System.Windows.Forms.ComboBox()
        Me.ComboBox10 = New System.Windows.Forms.ComboBox()
        Me.ComboBox8 = New System.Windows.Forms.ComboBox()
        Me.ComboBox15 = New System.Windows.Forms.ComboBox()
        Me.ComboBox7 = New System.Windows.Forms.ComboBox()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.LinkLabel7 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel8 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel11 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel12 = New System.Windows.Forms.LinkLabel()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.WebBrowser10 = New System.Windows.Forms.WebBrowser()
        Me.WebBrowser19 = New System.Windows.Forms.WebBrowser()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(8, 8)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(624, 496)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Button1)
        Me.TabPage1.Controls.Add(Me.Button36)
        Me.TabPage1.Controls.Add(Me.Button35)
        Me.TabPage1.Controls.Add(Me.TextBox68)
        Me.TabPage1.Controls.Add(Me.TextBox67)
        Me.TabPage1.Controls.Add(Me.Label15)
        Me.TabPage1.Controls.Add(Me.TextBox4)
        Me.TabPage1.Controls.Add(Me.TextBox3)
        Me.TabPage1.Controls.Add(Me.TextBox2)
        Me.TabPage1.Controls.Add(Me.CheckBox1)
        Me.TabPage1.Controls.Add(Me.Button4)
        Me.TabPage1.Controls.Add(Me.Button7)
        Me.TabPage1.Controls.Add(Me.Button9)
        Me.TabPage1.Controls.Add(Me.Button8)
        Me.TabPage1.Controls.Add(Me.Button3)
        Me.TabPage1.Controls.Add(Me.LinkLabel10)
        Me.TabPage1.Controls.Add(Me.LinkLabel9)
        Me.TabPage1.Controls.Add(Me.LinkLabel6)
        Me.TabPage1.Controls.Add(Me.LinkLabel5)
        Me.TabPage1.Controls.Add(Me.Button13)
        Me.TabPage1.Controls.Add(Me.ComboBox9)
        Me.TabPage1.Controls.Add(Me.TextBox10)
        Me.TabPage1.Controls.Add(Me.ComboBox6)
        Me.TabPage1.Controls.Add(Me.ComboBox5)
        Me.TabPage1.Controls.Add(Me.ComboBox4)
        Me.TabPage1.Controls.Add(Me.ComboBox3)
        Me.TabPage1.Controls.Add(Me.ListBox1)
        Me.TabPage1.Controls.Add(Me.LinkLabel3)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.LinkLabel13)
        Me.TabPage1.Controls.Add(Me.LinkLabel1)
        Me.TabPage1.Controls.Add(Me.TextBox1)
        Me.TabPage1.Controls.Add(Me.ComboBox2)
        Me.TabPage1.Controls.Add(Me.ComboBox1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(616, 470)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "PAGE01 - การรายงานปริมาณ"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(8, 8)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(112, 21)
        Me.ComboBox1.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.ComboBox1, "ชื่อย่อผู้ขาย")
        '
        'ComboBox2
        '
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Location = New System.Drawing.Point(128, 8)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(96, 21)
        Me.ComboBox2.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.ComboBox2, "ประจำงวด ปี-เดือน")
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(232, 8)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(136, 20)
        Me.TextBox1.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.TextBox1, "ปริมาณพลังงานไฟฟ้าซื้อขาย (kWh)")
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(376, 11)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(101, 13)
        Me.LinkLabel1.TabIndex = 3
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "[การรายงานปริมาณ]"
        '
        'LinkLabel13
        '
        Me.LinkLabel13.AutoSize = True
        Me.LinkLabel13.Location = New System.Drawing.Point(560, 11)
        Me.LinkLabel13.Name = "LinkLabel13"
        Me.LinkLabel13.Size = New System.Drawing.Size(48, 13)
        Me.LinkLabel13.TabIndex = 4
        Me.LinkLabel13.TabStop = True
        Me.LinkLabel13.Text = "[ดูตาราง]"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 38)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(352, 13)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "รายการ: วันที่เริ่ม, เวลาเริ่ม, วันที่สิ้นสุด, เวลาสิ้นสุด, มาตรวัด, เหตุการณ์"
        '
        'LinkLabel3
        '
        Me.LinkLabel3.AutoSize = True
        Me.LinkLabel3.Location = New System.Drawing.Point(506, 38)
        Me.LinkLabel3.Name = "LinkLabel3"
        Me.LinkLabel3.Size = New System.Drawing.Size(102, 13)
        Me.LinkLabel3.TabIndex = 6
        Me.LinkLabel3.TabStop = True
        Me.LinkLabel3.Text = "[ดำเนินการ Manual]"
        Me.ToolTip1.SetToolTip(Me.LinkLabel3, "แก้ไขรายการด้วยข้อความ")
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(8, 56)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(600, 160)
        Me.ListBox1.TabIndex = 7
        '
        'ComboBox3
        '
        Me.ComboBox3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.Location = New System.Drawing.Point(8, 224)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(48, 21)
        Me.ComboBox3.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.ComboBox3, "วันที่เริ่ม")
        '
        'ComboBox4
        '
        Me.ComboBox4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox4.FormattingEnabled = True
        Me.ComboBox4.Location = New System.Drawing.Point(60, 224)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Size = New System.Drawing.Size(64, 21)
        Me.ComboBox4.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.ComboBox4, "เวลาเริ่ม")
        '
        'ComboBox5
        '
        Me.ComboBox5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox5.FormattingEnabled = True
        Me.ComboBox5.Location = New System.Drawing.Point(128, 224)
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox5.Size = New System.Drawing.Size(48, 21)
        Me.ComboBox5.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.ComboBox5, "วันที่สิ้นสุด")
        '
        'ComboBox6
        '
        Me.ComboBox6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox6.FormattingEnabled = True
        Me.ComboBox6.Location = New System.Drawing.Point(180, 224)
        Me.ComboBox6.Name = "ComboBox6"
        Me.ComboBox6.Size = New System.Drawing.Size(64, 21)
        Me.ComboBox6.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.ComboBox6, "เวลาสิ้นสุด")
        '
        'TextBox10
        '
        Me.TextBox10.Location = New System.Drawing.Point(248, 224)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.Size(120, 20)
        Me.TextBox10.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.TextBox10, "มาตรวัด")
        '
        'ComboBox9
        '
        Me.ComboBox9.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox9.FormattingEnabled = True
        Me.ComboBox9.Location = New System.Drawing.Point(372, 224)
        Me.ComboBox9.Name = "ComboBox9"
        Me.ComboBox9.Size = New System.Drawing.Size(120, 21)
        Me.ComboBox9.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.ComboBox9, "เหตุการณ์")
        '
        'Button13
        '
        Me.Button13.Location = New System.Drawing.Point(500, 222)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(108, 24)
        Me.Button13.TabIndex = 14
        Me.Button13.Text = "ล้างช่องกรอก"
        Me.ToolTip1.SetToolTip(Me.Button13, "ล้างค่าในช่องกรอกของรายการ")
        Me.Button13.UseVisualStyleBackColor = True
        '
        'LinkLabel5
        '
        Me.LinkLabel5.AutoSize = True
        Me.LinkLabel5.Location = New System.Drawing.Point(8, 250)
        Me.LinkLabel5.Name = "LinkLabel5"
        Me.LinkLabel5.Size = New System.Drawing.Size(44, 13)
        Me.LinkLabel5.TabIndex = 15
        Me.LinkLabel5.TabStop = True
        Me.LinkLabel5.Text = "[ทั้งวัน]"
        Me.ToolTip1.SetToolTip(Me.LinkLabel5, "ตัวช่วยกำหนดวันที่และเวลา: ทั้งวัน 00.00 - 24.00")
        '
        'LinkLabel6
        '
        Me.LinkLabel6.AutoSize = True
        Me.LinkLabel6.Location = New System.Drawing.Point(128, 250)
        Me.LinkLabel6.Name = "LinkLabel6"
        Me.LinkLabel6.Size = New System.Drawing.Size(60, 13)
        Me.LinkLabel6.TabIndex = 16
        Me.LinkLabel6.TabStop = True
        Me.LinkLabel6.Text = "[สิ้นสุดวัน]"
        Me.ToolTip1.SetToolTip(Me.LinkLabel6, "ตัวช่วยกำหนดวันที่และเวลา: วันที่สิ้นสุด เวลา 24.00")
        '
        'LinkLabel9
        '
        Me.LinkLabel9.AutoSize = True
        Me.LinkLabel9.Location = New System.Drawing.Point(248, 250)
        Me.LinkLabel9.Name = "LinkLabel9"
        Me.LinkLabel9.Size = New System.Drawing.Size(51, 13)
        Me.LinkLabel9.TabIndex = 17
        Me.LinkLabel9.TabStop = True
        Me.LinkLabel9.Text = "[มาตรวัด]"
        '
        'LinkLabel10
        '
        Me.LinkLabel10.AutoSize = True
        Me.LinkLabel10.Location = New System.Drawing.Point(372, 250)
        Me.LinkLabel10.Name = "LinkLabel10"
        Me.LinkLabel10.Size = New System.Drawing.Size(58, 13)
        Me.LinkLabel10.TabIndex = 18
        Me.LinkLabel10.TabStop = True
        Me.LinkLabel10.Text = "[เหตุการณ์]"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(8, 272)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(92, 24)
        Me.Button3.TabIndex = 19
        Me.Button3.Text = "เพิ่ม"
        Me.ToolTip1.SetToolTip(Me.Button3, "เพิ่มรายการก่อนรายการที่เลือก")
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(104, 272)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(92, 24)
        Me.Button8.TabIndex = 20
        Me.Button8.Text = "แก้ไข"
        Me.ToolTip1.SetToolTip(Me.Button8, "แก้ไขรายการที่เลือก")
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(200, 272)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(92, 24)
        Me.Button9.TabIndex = 21
        Me.Button9.Text = "ดึงข้อมูล"
        Me.ToolTip1.SetToolTip(Me.Button9, "นำรายการที่เลือกมาแสดงในช่องกรอก")
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(296, 272)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(92, 24)
        Me.Button7.TabIndex = 22
        Me.Button7.Text = "ลบ"
        Me.ToolTip1.SetToolTip(Me.Button7, "ลบรายการที่เลือก")
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(392, 272)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(100, 24)
        Me.Button4.TabIndex = 23
        Me.Button4.Text = "ล้างรายการ"
        Me.ToolTip1.SetToolTip(Me.Button4, "ลบรายการทั้งหมด")
        Me.Button4.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(8, 304)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(115, 17)
        Me.CheckBox1.TabIndex = 24
        Me.CheckBox1.Text = "ให้แสดงในรายงาน"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(8, 324)
        Me.TextBox2.Multiline = True
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox2.Size = New System.Drawing.Size(600, 56)
        Me.TextBox2.TabIndex = 25
        Me.ToolTip1.SetToolTip(Me.TextBox2, "หมายเหตุ")
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(8, 388)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(200, 20)
        Me.TextBox3.TabIndex = 26
        Me.ToolTip1.SetToolTip(Me.TextBox3, "ชื่อผู้จัดทำ")
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(216, 388)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(200, 20)
        Me.TextBox4.TabIndex = 27
        Me.ToolTip1.SetToolTip(Me.TextBox4, "ตำแหน่งผู้จัดทำ")
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(8, 420)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(123, 13)
        Me.Label15.TabIndex = 28
        Me.Label15.Text = "สิ่งแนบนำส่งเพื่อพิจารณา"
        '
        'TextBox67
        '
        Me.TextBox67.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox67.Location = New System.Drawing.Point(136, 418)
        Me.TextBox67.Name = "TextBox67"
        Me.TextBox67.ReadOnly = True
        Me.TextBox67.Size = New System.Drawing.Size(160, 20)
        Me.TextBox67.TabIndex = 29
        Me.TextBox67.TabStop = False
        Me.TextBox67.Text = "-"
        Me.TextBox67.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox68
        '
        Me.TextBox68.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox68.Location = New System.Drawing.Point(136, 418)
        Me.TextBox68.Name = "TextBox68"
        Me.TextBox68.ReadOnly = True
        Me.TextBox68.Size = New System.Drawing.Size(160, 20)
        Me.TextBox68.TabIndex = 30
        Me.TextBox68.Text = "-"
        Me.TextBox68.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.TextBox68, "คลิ๊กเพื่อเปิดไฟล์: -")
        '
        'Button35
        '
        Me.Button35.Location = New System.Drawing.Point(304, 416)
        Me.Button35.Name = "Button35"
        Me.Button35.Size = New System.Drawing.Size(113, 24)
        Me.Button35.TabIndex = 31
        Me.Button35.Text = "นำเข้าสิ่งแนบ"
        Me.Button35.UseVisualStyleBackColor = True
        '
        'Button36
        '
        Me.Button36.Location = New System.Drawing.Point(420, 416)
        Me.Button36.Name = "Button36"
        Me.Button36.Size = New System.Drawing.Size(17, 24)
        Me.Button36.TabIndex = 32
        Me.Button36.Text = "-"
        Me.ToolTip1.SetToolTip(Me.Button36, "ยกเลิกสิ่งแนบ")
        Me.Button36.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(488, 434)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(120, 28)
        Me.Button1.TabIndex = 33
        Me.Button1.Text = "บันทึกข้อมูล"
        Me.ToolTip1.SetToolTip(Me.Button1, "ส่งข้อมูลไปยังเครื่องแม่ข่าย กฟผ.")
        Me.Button1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Button6)
        Me.TabPage2.Controls.Add(Me.TextBox5)
        Me.TabPage2.Controls.Add(Me.TextBox6)
        Me.TabPage2.Controls.Add(Me.TextBox7)
        Me.TabPage2.Controls.Add(Me.CheckBox2)
        Me.TabPage2.Controls.Add(Me.Button2)
        Me.TabPage2.Controls.Add(Me.Button10)
        Me.TabPage2.Controls.Add(Me.Button11)
        Me.TabPage2.Controls.Add(Me.Button12)
        Me.TabPage2.Controls.Add(Me.Button5)
        Me.TabPage2.Controls.Add(Me.LinkLabel12)
        Me.TabPage2.Controls.Add(Me.LinkLabel11)
        Me.TabPage2.Controls.Add(Me.LinkLabel8)
        Me.TabPage2.Controls.Add(Me.LinkLabel7)
        Me.TabPage2.Controls.Add(Me.Button14)
        Me.TabPage2.Controls.Add(Me.ComboBox7)
        Me.TabPage2.Controls.Add(Me.ComboBox15)
        Me.TabPage2.Controls.Add(Me.ComboBox8)
        Me.TabPage2.Controls.Add(Me.ComboBox10)
        Me.TabPage2.Controls.Add(Me.ComboBox11)
        Me.TabPage2.Controls.Add(Me.ComboBox12)
        Me.TabPage2.Controls.Add(Me.ListBox2)
        Me.TabPage2.Controls.Add(Me.LinkLabel4)
        Me.TabPage2.Controls.Add(Me.Label8)
        Me.TabPage2.Controls.Add(Me.LinkLabel14)
        Me.TabPage2.Controls.Add(Me.LinkLabel2)
        Me.TabPage2.Controls.Add(Me.TextBox9)
        Me.TabPage2.Controls.Add(Me.ComboBox13)
        Me.TabPage2.Controls.Add(Me.ComboBox14)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(616, 470)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "PAGE03 - การรายงานวันหยุด"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'ComboBox14
        '
        Me.ComboBox14.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox14.FormattingEnabled = True
        Me.ComboBox14.Location = New System.Drawing.Point(8, 8)
        Me.ComboBox14.Name = "ComboBox14"
        Me.ComboBox14.Size = New System.Drawing.Size(112, 21)
        Me.ComboBox14.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.ComboBox14, "ชื่อย่อผู้ขาย")
        '
        'ComboBox13
        '
        Me.ComboBox13.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox13.FormattingEnabled = True
        Me.ComboBox13.Location = New System.Drawing.Point(128, 8)
        Me.ComboBox13.Name = "ComboBox13"
        Me.ComboBox13.Size = New System.Drawing.Size(96, 21)
        Me.ComboBox13.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.ComboBox13, "ประจำงวด ปี-เดือน")
        '
        'TextBox9
        '
        Me.TextBox9.Location = New System.Drawing.Point(232, 8)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(136, 20)
        Me.TextBox9.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.TextBox9, "วันอาทิตย์/วันหยุดพิเศษที่เลือก")
        '
        'LinkLabel2
        '
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.Location = New System.Drawing.Point(376, 11)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(103, 13)
        Me.LinkLabel2.TabIndex = 3
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "[การรายงานวันหยุด]"
        '
        'LinkLabel14
        '
        Me.LinkLabel14.AutoSize = True
        Me.LinkLabel14.Location = New System.Drawing.Point(560, 11)
        Me.LinkLabel14.Name = "LinkLabel14"
        Me.LinkLabel14.Size = New System.Drawing.Size(48, 13)
        Me.LinkLabel14.TabIndex = 4
        Me.LinkLabel14.TabStop = True
        Me.LinkLabel14.Text = "[ดูตาราง]"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(8, 38)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(346, 13)
        Me.Label8.TabIndex = 5
        Me.Label8.Text = "รายการ: วันที่เริ่ม, เวลาเริ่ม, วันที่สิ้นสุด, เวลาสิ้นสุด, เหตุการณ์, แบบแผน"
        '
        'LinkLabel4
        '
        Me.LinkLabel4.AutoSize = True
        Me.LinkLabel4.Location = New System.Drawing.Point(506, 38)
        Me.LinkLabel4.Name = "LinkLabel4"
        Me.LinkLabel4.Size = New System.Drawing.Size(102, 13)
        Me.LinkLabel4.TabIndex = 6
        Me.LinkLabel4.TabStop = True
        Me.LinkLabel4.Text = "[ดำเนินการ Manual]"
        Me.ToolTip1.SetToolTip(Me.LinkLabel4, "แก้ไขรายการด้วยข้อความ")
        '
        'ListBox2
        '
        Me.ListBox2.FormattingEnabled = True
        Me.ListBox2.Location = New System.Drawing.Point(8, 56)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(600, 160)
        Me.ListBox2.TabIndex = 7
        '
        'ComboBox12
        '
        Me.ComboBox12.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox12.FormattingEnabled = True
        Me.ComboBox12.Location = New System.Drawing.Point(8, 224)
        Me.ComboBox12.Name = "ComboBox12"
        Me.ComboBox12.Size = New System.Drawing.Size(48, 21)
        Me.ComboBox12.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.ComboBox12, "วันที่เริ่ม")
        '
        'ComboBox11
        '
        Me.ComboBox11.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox11.FormattingEnabled = True
        Me.ComboBox11.Location = New System.Drawing.Point(60, 224)
        Me.ComboBox11.Name = "ComboBox11"
        Me.ComboBox11.Size = New System.Drawing.Size(64, 21)
        Me.ComboBox11.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.ComboBox11, "เวลาเริ่ม")
        '
        'ComboBox10
        '
        Me.ComboBox10.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox10.FormattingEnabled = True
        Me.ComboBox10.Location = New System.Drawing.Point(128, 224)
        Me.ComboBox10.Name = "ComboBox10"
        Me.ComboBox10.Size = New System.Drawing.Size(48, 21)
        Me.ComboBox10.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.ComboBox10, "วันที่สิ้นสุด")
        '
        'ComboBox8
        '
        Me.ComboBox8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox8.FormattingEnabled = True
        Me.ComboBox8.Location = New System.Drawing.Point(180, 224)
        Me.ComboBox8.Name = "ComboBox8"
        Me.ComboBox8.Size = New System.Drawing.Size(64, 21)
        Me.ComboBox8.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.ComboBox8, "เวลาสิ้นสุด")
        '
        'ComboBox15
        '
        Me.ComboBox15.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox15.FormattingEnabled = True
        Me.ComboBox15.Location = New System.Drawing.Point(248, 224)
        Me.ComboBox15.Name = "ComboBox15"
        Me.ComboBox15.Size = New System.Drawing.Size(120, 21)
        Me.ComboBox15.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.ComboBox15, "เหตุการณ์")
        '
        'ComboBox7
        '
        Me.ComboBox7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox7.FormattingEnabled = True
        Me.ComboBox7.Location = New System.Drawing.Point(372, 224)
        Me.ComboBox7.Name = "ComboBox7"
        Me.ComboBox7.Size = New System.Drawing.Size(120, 21)
        Me.ComboBox7.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.ComboBox7, "แบบแผน")
        '
        'Button14
        '
        Me.Button14.Location = New System.Drawing.Point(500, 222)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(108, 24)
        Me.Button14.TabIndex = 14
        Me.Button14.Text = "ล้างช่องกรอก"
        Me.ToolTip1.SetToolTip(Me.Button14, "ล้างค่าในช่องกรอกของรายการ")
        Me.Button14.UseVisualStyleBackColor = True
        '
        'LinkLabel7
        '
        Me.LinkLabel7.AutoSize = True
        Me.LinkLabel7.Location = New System.Drawing.Point(8, 250)
        Me.LinkLabel7.Name = "LinkLabel7"
        Me.LinkLabel7.Size = New System.Drawing.Size(44, 13)
        Me.LinkLabel7.TabIndex = 15
        Me.LinkLabel7.TabStop = True
        Me.LinkLabel7.Text = "[ทั้งวัน]"
        Me.ToolTip1.SetToolTip(Me.LinkLabel7, "ตัวช่วยกำหนดวันที่และเวลา: ทั้งวัน 00.00 - 24.00")
        '
        'LinkLabel8
        '
        Me.LinkLabel8.AutoSize = True
        Me.LinkLabel8.Location = New System.Drawing.Point(128, 250)
        Me.LinkLabel8.Name = "LinkLabel8"
        Me.LinkLabel8.Size = New System.Drawing.Size(60, 13)
        Me.LinkLabel8.TabIndex = 16
        Me.LinkLabel8.TabStop = True
        Me.LinkLabel8.Text = "[สิ้นสุดวัน]"
        Me.ToolTip1.SetToolTip(Me.LinkLabel8, "ตัวช่วยกำหนดวันที่และเวลา: วันที่สิ้นสุด เวลา 24.00")
        '
        'LinkLabel11
        '
        Me.LinkLabel11.AutoSize = True
        Me.LinkLabel11.Location = New System.Drawing.Point(248, 250)
        Me.LinkLabel11.Name = "LinkLabel11"
        Me.LinkLabel11.Size = New System.Drawing.Size(58, 13)
        Me.LinkLabel11.TabIndex = 17
        Me.LinkLabel11.TabStop = True
        Me.LinkLabel11.Text = "[เหตุการณ์]"
        '
        'LinkLabel12
        '
        Me.LinkLabel12.AutoSize = True
        Me.LinkLabel12.Location = New System.Drawing.Point(372, 250)
        Me.LinkLabel12.Name = "LinkLabel12"
        Me.LinkLabel12.Size = New System.Drawing.Size(48, 13)
        Me.LinkLabel12.TabIndex = 18
        Me.LinkLabel12.TabStop = True
        Me.LinkLabel12.Text = "[แบบแผน]"
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(8, 272)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(92, 24)
        Me.Button5.TabIndex = 19
        Me.Button5.Text = "เพิ่ม"
        Me.ToolTip1.SetToolTip(Me.Button5, "เพิ่มรายการก่อนรายการที่เลือก")
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(104, 272)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(92, 24)
        Me.Button12.TabIndex = 20
        Me.Button12.Text = "แก้ไข"
        Me.ToolTip1.SetToolTip(Me.Button12, "แก้ไขรายการที่เลือก")
        Me.Button12.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(200, 272)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(92, 24)
        Me.Button11.TabIndex = 21
        Me.Button11.Text = "ดึงข้อมูล"
        Me.ToolTip1.SetToolTip(Me.Button11, "นำรายการที่เลือกมาแสดงในช่องกรอก")
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(296, 272)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(92, 24)
        Me.Button10.TabIndex = 22
        Me.Button10.Text = "ลบ"
        Me.ToolTip1.SetToolTip(Me.Button10, "ลบรายการที่เลือก")
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(392, 272)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(100, 24)
        Me.Button2.TabIndex = 23
        Me.Button2.Text = "ล้างรายการ"
        Me.ToolTip1.SetToolTip(Me.Button2, "ลบรายการทั้งหมด")
        Me.Button2.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(8, 304)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(115, 17)
        Me.CheckBox2.TabIndex = 24
        Me.CheckBox2.Text = "ให้แสดงในรายงาน"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'TextBox7
        '
        Me.TextBox7.Location = New System.Drawing.Point(8, 324)
        Me.TextBox7.Multiline = True
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox7.Size = New System.Drawing.Size(600, 56)
        Me.TextBox7.TabIndex = 25
        Me.ToolTip1.SetToolTip(Me.TextBox7, "หมายเหตุ")
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(8, 388)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(200, 20)
        Me.TextBox6.TabIndex = 26
        Me.ToolTip1.SetToolTip(Me.TextBox6, "ชื่อผู้จัดทำ")
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(216, 388)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(200, 20)
        Me.TextBox5.TabIndex = 27
        Me.ToolTip1.SetToolTip(Me.TextBox5, "ตำแหน่งผู้จัดทำ")
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(488, 434)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(120, 28)
        Me.Button6.TabIndex = 28
        Me.Button6.Text = "บันทึกข้อมูล"
        Me.ToolTip1.SetToolTip(Me.Button6, "ส่งข้อมูลไปยังเครื่องแม่ข่าย กฟผ.")
        Me.Button6.UseVisualStyleBackColor = True
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Location = New System.Drawing.Point(16, 464)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(104, 40)
        Me.WebBrowser1.TabIndex = 600
        Me.WebBrowser1.Visible = False
        '
        'WebBrowser10
        '
        Me.WebBrowser10.Location = New System.Drawing.Point(128, 464)
        Me.WebBrowser10.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser10.Name = "WebBrowser10"
        Me.WebBrowser10.Size = New System.Drawing.Size(104, 40)
        Me.WebBrowser10.TabIndex = 601
        Me.WebBrowser10.Visible = False
        '
        'WebBrowser19
        '
        Me.WebBrowser19.Location = New System.Drawing.Point(240, 464)
        Me.WebBrowser19.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser19.Name = "WebBrowser19"
        Me.WebBrowser19.Size = New System.Drawing.Size(104, 40)
        Me.WebBrowser19.TabIndex = 602
        Me.WebBrowser19.Visible = False
        '
        'Form10
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(640, 512)
        Me.Controls.Add(Me.WebBrowser19)
        Me.Controls.Add(Me.WebBrowser10)
        Me.Controls.Add(Me.WebBrowser1)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form10"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "บันทึกข้อมูล ALVIVIA Web Confirm"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents Button6 As System.Windows.Forms.Button
End Class
