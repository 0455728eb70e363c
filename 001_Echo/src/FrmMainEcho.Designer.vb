<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMainEcho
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMainEcho))
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RapProgToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClassProgToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClassCollToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuItemApri = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuItemSalvaParArch = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuItemSalvaCalcArch = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ArchMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ArchivioElementiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ArchivioMaterialiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ArchivioMaterialeFonoassorbentiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ImportaDaDatabaseEsterniToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaArchivioCertificatiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModificaPercorsoArchivioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ManualeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VideoTutorialToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LicenzaDusoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PnlLeft = New System.Windows.Forms.Panel()
        Me.prbCalc = New System.Windows.Forms.ProgressBar()
        Me.TrvProg = New System.Windows.Forms.TreeView()
        Me.ImlTree = New System.Windows.Forms.ImageList(Me.components)
        Me.pnlZenvozo = New System.Windows.Forms.Panel()
        Me.lblZenvozo = New System.Windows.Forms.Label()
        Me.pnlSfondo = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblTep = New System.Windows.Forms.Label()
        Me.lnkAggiorn = New System.Windows.Forms.LinkLabel()
        Me.MnuCalcolo = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DuplicaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EliminaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalvaInArchivioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip.SuspendLayout()
        Me.PnlLeft.SuspendLayout()
        Me.pnlZenvozo.SuspendLayout()
        Me.pnlSfondo.SuspendLayout()
        Me.MnuCalcolo.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip
        '
        Me.MenuStrip.BackColor = System.Drawing.Color.White
        Me.MenuStrip.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenToolStripMenuItem, Me.ArchMenu, Me.HelpMenu})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(1280, 24)
        Me.MenuStrip.TabIndex = 5
        Me.MenuStrip.Text = "MenuStrip"
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripMenuItem, Me.mnuItemApri, Me.SaveToolStripMenuItem, Me.SaveAsToolStripMenuItem, Me.ToolStripMenuItem2, Me.mnuItemSalvaParArch, Me.mnuItemSalvaCalcArch, Me.ToolStripSeparator2, Me.ExitToolStripMenuItem})
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(65, 20)
        Me.OpenToolStripMenuItem.Text = "Progetto"
        '
        'NewToolStripMenuItem
        '
        Me.NewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RapProgToolStripMenuItem, Me.ClassProgToolStripMenuItem, Me.ClassCollToolStripMenuItem})
        Me.NewToolStripMenuItem.Name = "NewToolStripMenuItem"
        Me.NewToolStripMenuItem.ShortcutKeyDisplayString = "(Ctrl+N)"
        Me.NewToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.NewToolStripMenuItem.Size = New System.Drawing.Size(247, 22)
        Me.NewToolStripMenuItem.Text = "Nuovo"
        '
        'RapProgToolStripMenuItem
        '
        Me.RapProgToolStripMenuItem.Name = "RapProgToolStripMenuItem"
        Me.RapProgToolStripMenuItem.Size = New System.Drawing.Size(380, 22)
        Me.RapProgToolStripMenuItem.Text = "Progetto requisiti acustici passivi"
        '
        'ClassProgToolStripMenuItem
        '
        Me.ClassProgToolStripMenuItem.Name = "ClassProgToolStripMenuItem"
        Me.ClassProgToolStripMenuItem.Size = New System.Drawing.Size(380, 22)
        Me.ClassProgToolStripMenuItem.Text = "Classificazione acustica (UNI 11367) - da progetto"
        '
        'ClassCollToolStripMenuItem
        '
        Me.ClassCollToolStripMenuItem.Name = "ClassCollToolStripMenuItem"
        Me.ClassCollToolStripMenuItem.Size = New System.Drawing.Size(380, 22)
        Me.ClassCollToolStripMenuItem.Text = "Classificazione acustica (UNI 11367) - da collaudo in opera"
        '
        'mnuItemApri
        '
        Me.mnuItemApri.Name = "mnuItemApri"
        Me.mnuItemApri.ShortcutKeyDisplayString = "(Ctrl+O)"
        Me.mnuItemApri.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.mnuItemApri.Size = New System.Drawing.Size(247, 22)
        Me.mnuItemApri.Text = "Apri"
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.ShortcutKeyDisplayString = "(Ctrl+S)"
        Me.SaveToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(247, 22)
        Me.SaveToolStripMenuItem.Text = "Salva"
        '
        'SaveAsToolStripMenuItem
        '
        Me.SaveAsToolStripMenuItem.Name = "SaveAsToolStripMenuItem"
        Me.SaveAsToolStripMenuItem.ShortcutKeyDisplayString = "(Ctrl+Shift+S)"
        Me.SaveAsToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.SaveAsToolStripMenuItem.Size = New System.Drawing.Size(247, 22)
        Me.SaveAsToolStripMenuItem.Text = "Salva con nome"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(244, 6)
        '
        'mnuItemSalvaParArch
        '
        Me.mnuItemSalvaParArch.Name = "mnuItemSalvaParArch"
        Me.mnuItemSalvaParArch.Size = New System.Drawing.Size(247, 22)
        Me.mnuItemSalvaParArch.Text = "Salva tutte le strutture in archivio"
        '
        'mnuItemSalvaCalcArch
        '
        Me.mnuItemSalvaCalcArch.Name = "mnuItemSalvaCalcArch"
        Me.mnuItemSalvaCalcArch.Size = New System.Drawing.Size(247, 22)
        Me.mnuItemSalvaCalcArch.Text = "Salva tutti i calcoli in archivio"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(244, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(247, 22)
        Me.ExitToolStripMenuItem.Text = "Esci"
        '
        'ArchMenu
        '
        Me.ArchMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ArchivioElementiToolStripMenuItem, Me.ArchivioMaterialiToolStripMenuItem, Me.ArchivioMaterialeFonoassorbentiToolStripMenuItem, Me.ToolStripMenuItem1, Me.ImportaDaDatabaseEsterniToolStripMenuItem, Me.ImportaArchivioCertificatiToolStripMenuItem, Me.ModificaPercorsoArchivioToolStripMenuItem})
        Me.ArchMenu.Name = "ArchMenu"
        Me.ArchMenu.Size = New System.Drawing.Size(56, 20)
        Me.ArchMenu.Text = "Archivi"
        '
        'ArchivioElementiToolStripMenuItem
        '
        Me.ArchivioElementiToolStripMenuItem.Name = "ArchivioElementiToolStripMenuItem"
        Me.ArchivioElementiToolStripMenuItem.Size = New System.Drawing.Size(249, 22)
        Me.ArchivioElementiToolStripMenuItem.Text = "Archivio elementi"
        '
        'ArchivioMaterialiToolStripMenuItem
        '
        Me.ArchivioMaterialiToolStripMenuItem.Name = "ArchivioMaterialiToolStripMenuItem"
        Me.ArchivioMaterialiToolStripMenuItem.Size = New System.Drawing.Size(249, 22)
        Me.ArchivioMaterialiToolStripMenuItem.Text = "Archivio materiali"
        '
        'ArchivioMaterialeFonoassorbentiToolStripMenuItem
        '
        Me.ArchivioMaterialeFonoassorbentiToolStripMenuItem.Name = "ArchivioMaterialeFonoassorbentiToolStripMenuItem"
        Me.ArchivioMaterialeFonoassorbentiToolStripMenuItem.Size = New System.Drawing.Size(249, 22)
        Me.ArchivioMaterialeFonoassorbentiToolStripMenuItem.Text = "Archivio materiali fonoassorbenti"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(246, 6)
        '
        'ImportaDaDatabaseEsterniToolStripMenuItem
        '
        Me.ImportaDaDatabaseEsterniToolStripMenuItem.Name = "ImportaDaDatabaseEsterniToolStripMenuItem"
        Me.ImportaDaDatabaseEsterniToolStripMenuItem.Size = New System.Drawing.Size(249, 22)
        Me.ImportaDaDatabaseEsterniToolStripMenuItem.Text = "Importa database"
        '
        'ImportaArchivioCertificatiToolStripMenuItem
        '
        Me.ImportaArchivioCertificatiToolStripMenuItem.Name = "ImportaArchivioCertificatiToolStripMenuItem"
        Me.ImportaArchivioCertificatiToolStripMenuItem.Size = New System.Drawing.Size(249, 22)
        Me.ImportaArchivioCertificatiToolStripMenuItem.Text = "Importa archivio certificati"
        '
        'ModificaPercorsoArchivioToolStripMenuItem
        '
        Me.ModificaPercorsoArchivioToolStripMenuItem.Name = "ModificaPercorsoArchivioToolStripMenuItem"
        Me.ModificaPercorsoArchivioToolStripMenuItem.Size = New System.Drawing.Size(249, 22)
        Me.ModificaPercorsoArchivioToolStripMenuItem.Text = "Modifica percorso archivio"
        '
        'HelpMenu
        '
        Me.HelpMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ManualeToolStripMenuItem, Me.VideoTutorialToolStripMenuItem, Me.LicenzaDusoToolStripMenuItem, Me.AboutToolStripMenuItem})
        Me.HelpMenu.Name = "HelpMenu"
        Me.HelpMenu.Size = New System.Drawing.Size(24, 20)
        Me.HelpMenu.Text = "?"
        '
        'ManualeToolStripMenuItem
        '
        Me.ManualeToolStripMenuItem.Name = "ManualeToolStripMenuItem"
        Me.ManualeToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.ManualeToolStripMenuItem.Text = "Manuale del software"
        '
        'VideoTutorialToolStripMenuItem
        '
        Me.VideoTutorialToolStripMenuItem.Name = "VideoTutorialToolStripMenuItem"
        Me.VideoTutorialToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.VideoTutorialToolStripMenuItem.Text = "Video tutorial"
        '
        'LicenzaDusoToolStripMenuItem
        '
        Me.LicenzaDusoToolStripMenuItem.Name = "LicenzaDusoToolStripMenuItem"
        Me.LicenzaDusoToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.LicenzaDusoToolStripMenuItem.Text = "Licenza d'uso"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.AboutToolStripMenuItem.Text = "Informazioni su..."
        '
        'PnlLeft
        '
        Me.PnlLeft.BackColor = System.Drawing.Color.Black
        Me.PnlLeft.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PnlLeft.Controls.Add(Me.prbCalc)
        Me.PnlLeft.Controls.Add(Me.TrvProg)
        Me.PnlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.PnlLeft.Location = New System.Drawing.Point(0, 24)
        Me.PnlLeft.Name = "PnlLeft"
        Me.PnlLeft.Size = New System.Drawing.Size(255, 722)
        Me.PnlLeft.TabIndex = 28
        Me.PnlLeft.Visible = False
        '
        'prbCalc
        '
        Me.prbCalc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.prbCalc.Location = New System.Drawing.Point(8, 693)
        Me.prbCalc.Name = "prbCalc"
        Me.prbCalc.Size = New System.Drawing.Size(235, 18)
        Me.prbCalc.TabIndex = 1
        Me.prbCalc.Visible = False
        '
        'TrvProg
        '
        Me.TrvProg.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TrvProg.ImageIndex = 0
        Me.TrvProg.ImageList = Me.ImlTree
        Me.TrvProg.Location = New System.Drawing.Point(8, 10)
        Me.TrvProg.Name = "TrvProg"
        Me.TrvProg.SelectedImageIndex = 1
        Me.TrvProg.Size = New System.Drawing.Size(235, 677)
        Me.TrvProg.TabIndex = 0
        '
        'ImlTree
        '
        Me.ImlTree.ImageStream = CType(resources.GetObject("ImlTree.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImlTree.TransparentColor = System.Drawing.Color.Transparent
        Me.ImlTree.Images.SetKeyName(0, "biancoGrigio.png")
        Me.ImlTree.Images.SetKeyName(1, "azzurro.png")
        '
        'pnlZenvozo
        '
        Me.pnlZenvozo.BackColor = System.Drawing.Color.FromArgb(CType(CType(74, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pnlZenvozo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlZenvozo.Controls.Add(Me.lblZenvozo)
        Me.pnlZenvozo.Controls.Add(Me.pnlSfondo)
        Me.pnlZenvozo.Controls.Add(Me.lnkAggiorn)
        Me.pnlZenvozo.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlZenvozo.Location = New System.Drawing.Point(255, 678)
        Me.pnlZenvozo.Name = "pnlZenvozo"
        Me.pnlZenvozo.Size = New System.Drawing.Size(1025, 68)
        Me.pnlZenvozo.TabIndex = 30
        '
        'lblZenvozo
        '
        Me.lblZenvozo.AutoSize = True
        Me.lblZenvozo.BackColor = System.Drawing.Color.Transparent
        Me.lblZenvozo.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblZenvozo.Location = New System.Drawing.Point(4, 7)
        Me.lblZenvozo.Name = "lblZenvozo"
        Me.lblZenvozo.Size = New System.Drawing.Size(94, 18)
        Me.lblZenvozo.TabIndex = 27
        Me.lblZenvozo.Text = "Echo 8.0.0"
        '
        'pnlSfondo
        '
        Me.pnlSfondo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlSfondo.BackColor = System.Drawing.Color.Black
        Me.pnlSfondo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlSfondo.Controls.Add(Me.Label2)
        Me.pnlSfondo.Controls.Add(Me.lblTep)
        Me.pnlSfondo.Location = New System.Drawing.Point(-1, 32)
        Me.pnlSfondo.Name = "pnlSfondo"
        Me.pnlSfondo.Size = New System.Drawing.Size(1024, 32)
        Me.pnlSfondo.TabIndex = 28
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(4, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(775, 18)
        Me.Label2.TabIndex = 29
        Me.Label2.Text = "Requisiti acustici passivi, classificazione acustica e caratteristiche interne di " & _
    "ambienti confinati "
        '
        'lblTep
        '
        Me.lblTep.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTep.AutoSize = True
        Me.lblTep.BackColor = System.Drawing.Color.Transparent
        Me.lblTep.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTep.ForeColor = System.Drawing.Color.White
        Me.lblTep.Location = New System.Drawing.Point(866, 3)
        Me.lblTep.Name = "lblTep"
        Me.lblTep.Size = New System.Drawing.Size(0, 13)
        Me.lblTep.TabIndex = 28
        Me.lblTep.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lnkAggiorn
        '
        Me.lnkAggiorn.ActiveLinkColor = System.Drawing.Color.Black
        Me.lnkAggiorn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkAggiorn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lnkAggiorn.LinkColor = System.Drawing.Color.Black
        Me.lnkAggiorn.Location = New System.Drawing.Point(742, 10)
        Me.lnkAggiorn.Name = "lnkAggiorn"
        Me.lnkAggiorn.Size = New System.Drawing.Size(276, 13)
        Me.lnkAggiorn.TabIndex = 30
        Me.lnkAggiorn.TabStop = True
        Me.lnkAggiorn.Text = "È disponibile la versione 1.0.0.0. Scaricala ora."
        Me.lnkAggiorn.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lnkAggiorn.Visible = False
        Me.lnkAggiorn.VisitedLinkColor = System.Drawing.Color.Black
        '
        'MnuCalcolo
        '
        Me.MnuCalcolo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DuplicaToolStripMenuItem, Me.EliminaToolStripMenuItem, Me.SalvaInArchivioToolStripMenuItem})
        Me.MnuCalcolo.Name = "MnuParete"
        Me.MnuCalcolo.Size = New System.Drawing.Size(160, 70)
        '
        'DuplicaToolStripMenuItem
        '
        Me.DuplicaToolStripMenuItem.Name = "DuplicaToolStripMenuItem"
        Me.DuplicaToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.DuplicaToolStripMenuItem.Text = "Duplica"
        '
        'EliminaToolStripMenuItem
        '
        Me.EliminaToolStripMenuItem.Name = "EliminaToolStripMenuItem"
        Me.EliminaToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.EliminaToolStripMenuItem.Text = "Elimina"
        '
        'SalvaInArchivioToolStripMenuItem
        '
        Me.SalvaInArchivioToolStripMenuItem.Name = "SalvaInArchivioToolStripMenuItem"
        Me.SalvaInArchivioToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.SalvaInArchivioToolStripMenuItem.Text = "Salva in archivio"
        '
        'FrmMainEcho
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(1280, 746)
        Me.Controls.Add(Me.pnlZenvozo)
        Me.Controls.Add(Me.PnlLeft)
        Me.Controls.Add(Me.MenuStrip)
        Me.Icon = My.Resources.Resources.echo
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip
        Me.Name = "FrmMainEcho"
        Me.Text = "ECHO 8"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.PnlLeft.ResumeLayout(False)
        Me.pnlZenvozo.ResumeLayout(False)
        Me.pnlZenvozo.PerformLayout()
        Me.pnlSfondo.ResumeLayout(False)
        Me.pnlSfondo.PerformLayout()
        Me.MnuCalcolo.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ManualeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents ArchMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ArchivioElementiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ArchivioMaterialiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaDaDatabaseEsterniToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ModificaPercorsoArchivioToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PnlLeft As System.Windows.Forms.Panel
    Friend WithEvents TrvProg As System.Windows.Forms.TreeView
    Friend WithEvents ImlTree As System.Windows.Forms.ImageList
    Friend WithEvents ArchivioMaterialeFonoassorbentiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents prbCalc As System.Windows.Forms.ProgressBar
    Friend WithEvents LicenzaDusoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaArchivioCertificatiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuItemApri As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveAsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RapProgToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClassProgToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClassCollToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlZenvozo As System.Windows.Forms.Panel
    Friend WithEvents lnkAggiorn As System.Windows.Forms.LinkLabel
    Friend WithEvents pnlSfondo As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblTep As System.Windows.Forms.Label
    Friend WithEvents lblZenvozo As System.Windows.Forms.Label
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuItemSalvaCalcArch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MnuCalcolo As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DuplicaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EliminaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SalvaInArchivioToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuItemSalvaParArch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VideoTutorialToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
