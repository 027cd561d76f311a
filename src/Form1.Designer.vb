<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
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

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.pLogin = New System.Windows.Forms.Panel()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.cmbList = New System.Windows.Forms.ComboBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.txtPW = New System.Windows.Forms.TextBox()
        Me.txtID = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pMain = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.txtLink = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtXML = New System.Windows.Forms.TextBox()
        Me.track_set = New System.Windows.Forms.TextBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pLogin.SuspendLayout()
        Me.pMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox1.Location = New System.Drawing.Point(584, 8)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'pLogin
        '
        Me.pLogin.Controls.Add(Me.Button2)
        Me.pLogin.Controls.Add(Me.cmbList)
        Me.pLogin.Controls.Add(Me.Button1)
        Me.pLogin.Controls.Add(Me.txtPW)
        Me.pLogin.Controls.Add(Me.txtID)
        Me.pLogin.Controls.Add(Me.Label3)
        Me.pLogin.Controls.Add(Me.Label2)
        Me.pLogin.Controls.Add(Me.Label1)
        Me.pLogin.Location = New System.Drawing.Point(27, 106)
        Me.pLogin.Name = "pLogin"
        Me.pLogin.Size = New System.Drawing.Size(565, 358)
        Me.pLogin.TabIndex = 1
        '
        'Button2
        '
        Me.Button2.Enabled = False
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Location = New System.Drawing.Point(414, 228)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(72, 24)
        Me.Button2.TabIndex = 9
        Me.Button2.Text = "다음"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'cmbList
        '
        Me.cmbList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbList.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbList.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.cmbList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbList.ForeColor = System.Drawing.Color.FromArgb(CType(CType(37, Byte), Integer), CType(CType(37, Byte), Integer), CType(CType(37, Byte), Integer))
        Me.cmbList.FormattingEnabled = True
        Me.cmbList.Location = New System.Drawing.Point(167, 230)
        Me.cmbList.Name = "cmbList"
        Me.cmbList.Size = New System.Drawing.Size(233, 20)
        Me.cmbList.TabIndex = 8
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Location = New System.Drawing.Point(416, 150)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(70, 63)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "로그인"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'txtPW
        '
        Me.txtPW.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.txtPW.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPW.ForeColor = System.Drawing.Color.FromArgb(CType(CType(37, Byte), Integer), CType(CType(37, Byte), Integer), CType(CType(37, Byte), Integer))
        Me.txtPW.Location = New System.Drawing.Point(168, 190)
        Me.txtPW.Name = "txtPW"
        Me.txtPW.PasswordChar = Global.Microsoft.VisualBasic.ChrW(9679)
        Me.txtPW.Size = New System.Drawing.Size(232, 21)
        Me.txtPW.TabIndex = 4
        '
        'txtID
        '
        Me.txtID.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.txtID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtID.ForeColor = System.Drawing.Color.FromArgb(CType(CType(37, Byte), Integer), CType(CType(37, Byte), Integer), CType(CType(37, Byte), Integer))
        Me.txtID.Location = New System.Drawing.Point(168, 150)
        Me.txtID.Name = "txtID"
        Me.txtID.Size = New System.Drawing.Size(232, 21)
        Me.txtID.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(101, 195)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(61, 12)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "비밀번호 :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(113, 154)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(49, 12)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "이메일 :"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(132, 86)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(307, 24)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "어서오세요. 먼저 TISTORY에 로그인 하신 후," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "XML을 업로드할 블로그를 선택하시고 다음을 누루세요." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pMain
        '
        Me.pMain.Controls.Add(Me.Label6)
        Me.pMain.Controls.Add(Me.Button4)
        Me.pMain.Controls.Add(Me.txtLink)
        Me.pMain.Controls.Add(Me.Label5)
        Me.pMain.Controls.Add(Me.Button3)
        Me.pMain.Controls.Add(Me.Label4)
        Me.pMain.Controls.Add(Me.txtXML)
        Me.pMain.Location = New System.Drawing.Point(27, 106)
        Me.pMain.Name = "pMain"
        Me.pMain.Size = New System.Drawing.Size(565, 358)
        Me.pMain.TabIndex = 2
        Me.pMain.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(11, 206)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(279, 12)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "파일 업로드 후, 글 HTML를 위에 붙여넣기 하세요."
        '
        'Button4
        '
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.Location = New System.Drawing.Point(461, 272)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(45, 22)
        Me.Button4.TabIndex = 5
        Me.Button4.Text = "복사"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'txtLink
        '
        Me.txtLink.Location = New System.Drawing.Point(113, 272)
        Me.txtLink.Name = "txtLink"
        Me.txtLink.Size = New System.Drawing.Size(333, 21)
        Me.txtLink.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(57, 277)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(41, 12)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "링크 : "
        '
        'Button3
        '
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Location = New System.Drawing.Point(431, 200)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(116, 24)
        Me.Button3.TabIndex = 2
        Me.Button3.Text = "XML 업로드"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(11, 11)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(197, 12)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "에디터 HTML (신규 에디터만 지원)"
        '
        'txtXML
        '
        Me.txtXML.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtXML.Location = New System.Drawing.Point(12, 28)
        Me.txtXML.Multiline = True
        Me.txtXML.Name = "txtXML"
        Me.txtXML.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtXML.Size = New System.Drawing.Size(535, 156)
        Me.txtXML.TabIndex = 0
        '
        'track_set
        '
        Me.track_set.Location = New System.Drawing.Point(847, 499)
        Me.track_set.Multiline = True
        Me.track_set.Name = "track_set"
        Me.track_set.ReadOnly = True
        Me.track_set.Size = New System.Drawing.Size(97, 64)
        Me.track_set.TabIndex = 6
        Me.track_set.Text = "<track>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "<title>##_NUM_##</title>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "<annotation>##_NUM_##</annotation>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "<location>##_LOC_##</location>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "<image />" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "</track>"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(37, Byte), Integer), CType(CType(37, Byte), Integer), CType(CType(37, Byte), Integer))
        Me.BackgroundImage = Global.xmLeader.My.Resources.Resources.backgrounmd
        Me.ClientSize = New System.Drawing.Size(618, 518)
        Me.Controls.Add(Me.track_set)
        Me.Controls.Add(Me.pMain)
        Me.Controls.Add(Me.pLogin)
        Me.Controls.Add(Me.PictureBox1)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "XmLeadeR"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pLogin.ResumeLayout(False)
        Me.pLogin.PerformLayout()
        Me.pMain.ResumeLayout(False)
        Me.pMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents pLogin As System.Windows.Forms.Panel
    Friend WithEvents txtID As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPW As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents cmbList As System.Windows.Forms.ComboBox
    Friend WithEvents pMain As System.Windows.Forms.Panel
    Friend WithEvents txtXML As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents txtLink As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents track_set As System.Windows.Forms.TextBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label

End Class
