<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.btnRun = New System.Windows.Forms.Button()
        Me.txtInput = New System.Windows.Forms.RichTextBox()
        Me.txtRes = New System.Windows.Forms.RichTextBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WorkerThread = New System.ComponentModel.BackgroundWorker()
        Me.chkFixOffGrid = New System.Windows.Forms.CheckBox()
        Me.chkFixOffset = New System.Windows.Forms.CheckBox()
        Me.chkCheckForNonTransformed = New System.Windows.Forms.CheckBox()
        Me.chkSkipMetadata = New System.Windows.Forms.CheckBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 35)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(794, 117)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = resources.GetString("Label1.Text")
        '
        'btnClear
        '
        Me.btnClear.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnClear.Location = New System.Drawing.Point(501, 670)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(75, 23)
        Me.btnClear.TabIndex = 2
        Me.btnClear.Text = "Clear"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'btnRun
        '
        Me.btnRun.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnRun.Location = New System.Drawing.Point(613, 670)
        Me.btnRun.Name = "btnRun"
        Me.btnRun.Size = New System.Drawing.Size(123, 23)
        Me.btnRun.TabIndex = 3
        Me.btnRun.Text = "Remove Duplicates"
        Me.btnRun.UseVisualStyleBackColor = True
        '
        'txtInput
        '
        Me.txtInput.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtInput.Location = New System.Drawing.Point(3, 3)
        Me.txtInput.Name = "txtInput"
        Me.txtInput.Size = New System.Drawing.Size(572, 499)
        Me.txtInput.TabIndex = 5
        Me.txtInput.Text = ""
        '
        'txtRes
        '
        Me.txtRes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRes.Location = New System.Drawing.Point(581, 3)
        Me.txtRes.Name = "txtRes"
        Me.txtRes.ReadOnly = True
        Me.txtRes.Size = New System.Drawing.Size(572, 499)
        Me.txtRes.TabIndex = 6
        Me.txtRes.Text = ""
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.txtInput, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtRes, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(16, 155)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1156, 505)
        Me.TableLayoutPanel1.TabIndex = 7
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1184, 24)
        Me.MenuStrip1.TabIndex = 8
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(92, 22)
        Me.ExitToolStripMenuItem.Text = "E&xit"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "&Help"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(107, 22)
        Me.AboutToolStripMenuItem.Text = "&About"
        '
        'WorkerThread
        '
        Me.WorkerThread.WorkerReportsProgress = True
        '
        'chkFixOffGrid
        '
        Me.chkFixOffGrid.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.chkFixOffGrid.AutoSize = True
        Me.chkFixOffGrid.Location = New System.Drawing.Point(772, 674)
        Me.chkFixOffGrid.Name = "chkFixOffGrid"
        Me.chkFixOffGrid.Size = New System.Drawing.Size(124, 17)
        Me.chkFixOffGrid.TabIndex = 9
        Me.chkFixOffGrid.Text = "Align off-grid brushes"
        Me.chkFixOffGrid.UseVisualStyleBackColor = True
        '
        'chkFixOffset
        '
        Me.chkFixOffset.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.chkFixOffset.AutoSize = True
        Me.chkFixOffset.Checked = True
        Me.chkFixOffset.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFixOffset.Location = New System.Drawing.Point(148, 674)
        Me.chkFixOffset.Name = "chkFixOffset"
        Me.chkFixOffset.Size = New System.Drawing.Size(68, 17)
        Me.chkFixOffset.TabIndex = 10
        Me.chkFixOffset.Text = "Fix offset"
        Me.chkFixOffset.UseVisualStyleBackColor = True
        '
        'chkCheckForNonTransformed
        '
        Me.chkCheckForNonTransformed.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.chkCheckForNonTransformed.AutoSize = True
        Me.chkCheckForNonTransformed.Location = New System.Drawing.Point(222, 674)
        Me.chkCheckForNonTransformed.Name = "chkCheckForNonTransformed"
        Me.chkCheckForNonTransformed.Size = New System.Drawing.Size(194, 17)
        Me.chkCheckForNonTransformed.TabIndex = 11
        Me.chkCheckForNonTransformed.Text = "Search for non transformed brushes"
        Me.chkCheckForNonTransformed.UseVisualStyleBackColor = True
        '
        'chkSkipMetadata
        '
        Me.chkSkipMetadata.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.chkSkipMetadata.AutoSize = True
        Me.chkSkipMetadata.Location = New System.Drawing.Point(902, 674)
        Me.chkSkipMetadata.Name = "chkSkipMetadata"
        Me.chkSkipMetadata.Size = New System.Drawing.Size(94, 17)
        Me.chkSkipMetadata.TabIndex = 12
        Me.chkSkipMetadata.Text = "Skip metadata"
        Me.ToolTip1.SetToolTip(Me.chkSkipMetadata, "Skips the Region, HeadRegion, FootRegion, myMarker, LastRenderTime and DistanceFr" &
        "omPlayer line.")
        Me.chkSkipMetadata.UseVisualStyleBackColor = True
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1184, 701)
        Me.Controls.Add(Me.chkSkipMetadata)
        Me.Controls.Add(Me.chkCheckForNonTransformed)
        Me.Controls.Add(Me.chkFixOffset)
        Me.Controls.Add(Me.chkFixOffGrid)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.btnRun)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "MainForm"
        Me.Text = "Remove Double Actors"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnRun As System.Windows.Forms.Button
    Friend WithEvents txtInput As System.Windows.Forms.RichTextBox
    Friend WithEvents txtRes As System.Windows.Forms.RichTextBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WorkerThread As System.ComponentModel.BackgroundWorker
    Friend WithEvents chkFixOffGrid As System.Windows.Forms.CheckBox
    Friend WithEvents chkFixOffset As System.Windows.Forms.CheckBox
    Friend WithEvents chkCheckForNonTransformed As System.Windows.Forms.CheckBox
    Friend WithEvents chkSkipMetadata As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

End Class
