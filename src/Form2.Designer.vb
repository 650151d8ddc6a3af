Option Strict On
Option Explicit On 
Imports System.Resources
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form2
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents AxRealAudio1 As AxRealAudioObjects.AxRealAudio
    Friend WithEvents AxRealAudio2 As AxRealAudioObjects.AxRealAudio

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form2))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.AxRealAudio2 = New AxRealAudioObjects.AxRealAudio
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.AxRealAudio1 = New AxRealAudioObjects.AxRealAudio
        Me.Panel1.SuspendLayout()
        CType(Me.AxRealAudio2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.AxRealAudio1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.AxRealAudio2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 296)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(342, 50)
        Me.Panel1.TabIndex = 0
        '
        'AxRealAudio2
        '
        Me.AxRealAudio2.ContainingControl = Me
        Me.AxRealAudio2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AxRealAudio2.Enabled = True
        Me.AxRealAudio2.Location = New System.Drawing.Point(0, 0)
        Me.AxRealAudio2.Name = "AxRealAudio2"
        Me.AxRealAudio2.OcxState = CType(resources.GetObject("AxRealAudio2.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxRealAudio2.Size = New System.Drawing.Size(342, 50)
        Me.AxRealAudio2.TabIndex = 0
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Splitter1.Location = New System.Drawing.Point(0, 295)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(342, 1)
        Me.Splitter1.TabIndex = 1
        Me.Splitter1.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.AxRealAudio1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(342, 295)
        Me.Panel2.TabIndex = 2
        '
        'AxRealAudio1
        '
        Me.AxRealAudio1.ContainingControl = Me
        Me.AxRealAudio1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AxRealAudio1.Enabled = True
        Me.AxRealAudio1.Location = New System.Drawing.Point(0, 0)
        Me.AxRealAudio1.Name = "AxRealAudio1"
        Me.AxRealAudio1.OcxState = CType(resources.GetObject("AxRealAudio1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxRealAudio1.Size = New System.Drawing.Size(342, 295)
        Me.AxRealAudio1.TabIndex = 0
        '
        'Form2
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(342, 346)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form2"
        Me.Text = "Form2"
        Me.Panel1.ResumeLayout(False)
        CType(Me.AxRealAudio2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        CType(Me.AxRealAudio1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
