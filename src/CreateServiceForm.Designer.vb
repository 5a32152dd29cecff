<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CreateServiceForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CreateServiceForm))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtServiceName0 = New System.Windows.Forms.TextBox()
        Me.txtServiceName1 = New System.Windows.Forms.TextBox()
        Me.txtServiceName2 = New System.Windows.Forms.TextBox()
        Me.txteRCMFileName0 = New System.Windows.Forms.TextBox()
        Me.cmdBrowse0 = New System.Windows.Forms.Button()
        Me.txteRCMFileName1 = New System.Windows.Forms.TextBox()
        Me.txteRCMFileName2 = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cmdBrowse1 = New System.Windows.Forms.Button()
        Me.cmdBrowse2 = New System.Windows.Forms.Button()
        Me.cmdContinue = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.cmdBrowse3 = New System.Windows.Forms.Button()
        Me.txteRCMFileName3 = New System.Windows.Forms.TextBox()
        Me.txtServiceName3 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'txtServiceName0
        '
        resources.ApplyResources(Me.txtServiceName0, "txtServiceName0")
        Me.txtServiceName0.Name = "txtServiceName0"
        '
        'txtServiceName1
        '
        resources.ApplyResources(Me.txtServiceName1, "txtServiceName1")
        Me.txtServiceName1.Name = "txtServiceName1"
        '
        'txtServiceName2
        '
        resources.ApplyResources(Me.txtServiceName2, "txtServiceName2")
        Me.txtServiceName2.Name = "txtServiceName2"
        '
        'txteRCMFileName0
        '
        Me.txteRCMFileName0.AllowDrop = True
        resources.ApplyResources(Me.txteRCMFileName0, "txteRCMFileName0")
        Me.txteRCMFileName0.Name = "txteRCMFileName0"
        '
        'cmdBrowse0
        '
        resources.ApplyResources(Me.cmdBrowse0, "cmdBrowse0")
        Me.cmdBrowse0.Name = "cmdBrowse0"
        Me.cmdBrowse0.UseVisualStyleBackColor = True
        '
        'txteRCMFileName1
        '
        Me.txteRCMFileName1.AllowDrop = True
        resources.ApplyResources(Me.txteRCMFileName1, "txteRCMFileName1")
        Me.txteRCMFileName1.Name = "txteRCMFileName1"
        '
        'txteRCMFileName2
        '
        Me.txteRCMFileName2.AllowDrop = True
        resources.ApplyResources(Me.txteRCMFileName2, "txteRCMFileName2")
        Me.txteRCMFileName2.Name = "txteRCMFileName2"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'cmdBrowse1
        '
        resources.ApplyResources(Me.cmdBrowse1, "cmdBrowse1")
        Me.cmdBrowse1.Name = "cmdBrowse1"
        Me.cmdBrowse1.UseVisualStyleBackColor = True
        '
        'cmdBrowse2
        '
        resources.ApplyResources(Me.cmdBrowse2, "cmdBrowse2")
        Me.cmdBrowse2.Name = "cmdBrowse2"
        Me.cmdBrowse2.UseVisualStyleBackColor = True
        '
        'cmdContinue
        '
        Me.cmdContinue.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.cmdContinue, "cmdContinue")
        Me.cmdContinue.Name = "cmdContinue"
        Me.cmdContinue.UseVisualStyleBackColor = False
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(208, Byte), Integer))
        resources.ApplyResources(Me.TextBox1, "TextBox1")
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        '
        'cmdBrowse3
        '
        resources.ApplyResources(Me.cmdBrowse3, "cmdBrowse3")
        Me.cmdBrowse3.Name = "cmdBrowse3"
        Me.cmdBrowse3.UseVisualStyleBackColor = True
        '
        'txteRCMFileName3
        '
        Me.txteRCMFileName3.AllowDrop = True
        resources.ApplyResources(Me.txteRCMFileName3, "txteRCMFileName3")
        Me.txteRCMFileName3.Name = "txteRCMFileName3"
        '
        'txtServiceName3
        '
        resources.ApplyResources(Me.txtServiceName3, "txtServiceName3")
        Me.txtServiceName3.Name = "txtServiceName3"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'frmCreate
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdBrowse3)
        Me.Controls.Add(Me.txteRCMFileName3)
        Me.Controls.Add(Me.txtServiceName3)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.cmdContinue)
        Me.Controls.Add(Me.cmdBrowse2)
        Me.Controls.Add(Me.cmdBrowse1)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.txteRCMFileName2)
        Me.Controls.Add(Me.txteRCMFileName1)
        Me.Controls.Add(Me.cmdBrowse0)
        Me.Controls.Add(Me.txteRCMFileName0)
        Me.Controls.Add(Me.txtServiceName2)
        Me.Controls.Add(Me.txtServiceName1)
        Me.Controls.Add(Me.txtServiceName0)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCreate"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtServiceName0 As System.Windows.Forms.TextBox
    Friend WithEvents txtServiceName1 As System.Windows.Forms.TextBox
    Friend WithEvents txtServiceName2 As System.Windows.Forms.TextBox
    Friend WithEvents txteRCMFileName0 As System.Windows.Forms.TextBox
    Friend WithEvents cmdBrowse0 As System.Windows.Forms.Button
    Friend WithEvents txteRCMFileName1 As System.Windows.Forms.TextBox
    Friend WithEvents txteRCMFileName2 As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cmdBrowse1 As System.Windows.Forms.Button
    Friend WithEvents cmdBrowse2 As System.Windows.Forms.Button
    Friend WithEvents cmdContinue As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents cmdBrowse3 As System.Windows.Forms.Button
    Friend WithEvents txteRCMFileName3 As System.Windows.Forms.TextBox
    Friend WithEvents txtServiceName3 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
End Class
