Namespace Screen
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
        Me.TEST_Windowed = New System.Windows.Forms.Button
        Me.Sever_Windowed = New System.Windows.Forms.Button
        Me.Dl_Ad = New System.Windows.Forms.Button
        Me.Char_Name = New System.Windows.Forms.TextBox
        Me.Search_Button = New System.Windows.Forms.Button
        Me.Close_F = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'TEST_Windowed
        '
        Me.TEST_Windowed.Location = New System.Drawing.Point(12, 46)
        Me.TEST_Windowed.Name = "TEST_Windowed"
        Me.TEST_Windowed.Size = New System.Drawing.Size(218, 28)
        Me.TEST_Windowed.TabIndex = 3
        Me.TEST_Windowed.Text = "테스터 서버 (&T)"
        Me.TEST_Windowed.UseVisualStyleBackColor = True
        '
        'Sever_Windowed
        '
        Me.Sever_Windowed.Location = New System.Drawing.Point(12, 12)
        Me.Sever_Windowed.Name = "Sever_Windowed"
        Me.Sever_Windowed.Size = New System.Drawing.Size(218, 28)
        Me.Sever_Windowed.TabIndex = 2
        Me.Sever_Windowed.Text = "본 서버 (&P)"
        Me.Sever_Windowed.UseVisualStyleBackColor = True
        '
        'Dl_Ad
        '
        Me.Dl_Ad.Location = New System.Drawing.Point(236, 13)
        Me.Dl_Ad.Name = "Dl_Ad"
        Me.Dl_Ad.Size = New System.Drawing.Size(59, 61)
        Me.Dl_Ad.TabIndex = 4
        Me.Dl_Ad.Text = "광고" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "삭제 (&D)"
        Me.Dl_Ad.UseVisualStyleBackColor = True
        '
        'Char_Name
        '
        Me.Char_Name.Location = New System.Drawing.Point(12, 80)
        Me.Char_Name.Name = "Char_Name"
        Me.Char_Name.Size = New System.Drawing.Size(218, 21)
        Me.Char_Name.TabIndex = 0
        '
        'Search_Button
        '
        Me.Search_Button.Location = New System.Drawing.Point(236, 80)
        Me.Search_Button.Name = "Search_Button"
        Me.Search_Button.Size = New System.Drawing.Size(59, 20)
        Me.Search_Button.TabIndex = 1
        Me.Search_Button.Text = "검색(&S)"
        Me.Search_Button.UseVisualStyleBackColor = True
        '
        'Close_F
        '
        Me.Close_F.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close_F.Location = New System.Drawing.Point(-3, 74)
        Me.Close_F.Name = "Close_F"
        Me.Close_F.Size = New System.Drawing.Size(56, 32)
        Me.Close_F.TabIndex = 5
        Me.Close_F.Text = "Hide"
        Me.Close_F.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AcceptButton = Me.Search_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Close_F
        Me.ClientSize = New System.Drawing.Size(297, 102)
        Me.Controls.Add(Me.Close_F)
        Me.Controls.Add(Me.Search_Button)
        Me.Controls.Add(Me.Char_Name)
        Me.Controls.Add(Me.Dl_Ad)
        Me.Controls.Add(Me.Sever_Windowed)
        Me.Controls.Add(Me.TEST_Windowed)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "마영전 유틸리티"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TEST_Windowed As System.Windows.Forms.Button
    Friend WithEvents Sever_Windowed As System.Windows.Forms.Button
    Friend WithEvents Dl_Ad As System.Windows.Forms.Button
    Friend WithEvents Char_Name As System.Windows.Forms.TextBox
    Friend WithEvents Search_Button As System.Windows.Forms.Button
    Friend WithEvents Close_F As System.Windows.Forms.Button

End Class
End Namespace
