<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.txtGesamtZeitraum = New System.Windows.Forms.Label()
        Me.butZusatz = New System.Windows.Forms.Button()
        Me.butSave = New System.Windows.Forms.Button()
        Me.butPrint = New System.Windows.Forms.Button()
        Me.butClose = New System.Windows.Forms.Button()
        Me.butCalc = New System.Windows.Forms.Button()
        Me.txtHeader1 = New System.Windows.Forms.Label()
        Me.panTage = New System.Windows.Forms.Panel()
        Me.butNote = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.edtcos = New System.Windows.Forms.TextBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.DateTo = New System.Windows.Forms.DateTimePicker()
        Me.DateFrom = New System.Windows.Forms.DateTimePicker()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.TimeTo = New System.Windows.Forms.DateTimePicker()
        Me.TimeFrom = New System.Windows.Forms.DateTimePicker()
        Me.butWE = New System.Windows.Forms.Button()
        Me.butWerktag = New System.Windows.Forms.Button()
        Me.chkTag1 = New System.Windows.Forms.CheckBox()
        Me.chkTag7 = New System.Windows.Forms.CheckBox()
        Me.chkTag6 = New System.Windows.Forms.CheckBox()
        Me.chkTag5 = New System.Windows.Forms.CheckBox()
        Me.chkTag4 = New System.Windows.Forms.CheckBox()
        Me.chkTag3 = New System.Windows.Forms.CheckBox()
        Me.chkTag2 = New System.Windows.Forms.CheckBox()
        Me.txtHeader2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ZeitraumS = New System.Windows.Forms.Label()
        Me.ZeitraumE = New System.Windows.Forms.Label()
        Me.mnuMain = New System.Windows.Forms.MenuStrip()
        Me.DateiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MP_Open = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.BeendenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.InfoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtMessung = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtCumBlind = New System.Windows.Forms.Label()
        Me.txtCumWirk = New System.Windows.Forms.Label()
        Me.txtCosCalc = New System.Windows.Forms.Label()
        Me.txtMaxPCum = New System.Windows.Forms.Label()
        Me.txtQErf = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtLinie1 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.txtHeaderText1 = New System.Windows.Forms.Label()
        Me.txtHeaderText2 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtIndKap = New System.Windows.Forms.Label()
        Me.PrnDoc = New System.Drawing.Printing.PrintDocument()
        Me.PrnSel = New System.Windows.Forms.PrintDialog()
        Me.picNote1 = New System.Windows.Forms.PictureBox()
        Me.panTage.SuspendLayout()
        Me.mnuMain.SuspendLayout()
        CType(Me.picNote1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtGesamtZeitraum
        '
        resources.ApplyResources(Me.txtGesamtZeitraum, "txtGesamtZeitraum")
        Me.txtGesamtZeitraum.MaximumSize = New System.Drawing.Size(150, 0)
        Me.txtGesamtZeitraum.MinimumSize = New System.Drawing.Size(150, 0)
        Me.txtGesamtZeitraum.Name = "txtGesamtZeitraum"
        '
        'butZusatz
        '
        resources.ApplyResources(Me.butZusatz, "butZusatz")
        Me.butZusatz.Name = "butZusatz"
        Me.butZusatz.UseVisualStyleBackColor = True
        '
        'butSave
        '
        resources.ApplyResources(Me.butSave, "butSave")
        Me.butSave.Name = "butSave"
        Me.butSave.UseVisualStyleBackColor = True
        '
        'butPrint
        '
        resources.ApplyResources(Me.butPrint, "butPrint")
        Me.butPrint.Name = "butPrint"
        Me.butPrint.UseVisualStyleBackColor = True
        '
        'butClose
        '
        resources.ApplyResources(Me.butClose, "butClose")
        Me.butClose.Name = "butClose"
        Me.butClose.UseVisualStyleBackColor = True
        '
        'butCalc
        '
        resources.ApplyResources(Me.butCalc, "butCalc")
        Me.butCalc.Name = "butCalc"
        Me.butCalc.UseVisualStyleBackColor = True
        '
        'txtHeader1
        '
        resources.ApplyResources(Me.txtHeader1, "txtHeader1")
        Me.txtHeader1.Name = "txtHeader1"
        '
        'panTage
        '
        Me.panTage.Controls.Add(Me.butNote)
        Me.panTage.Controls.Add(Me.Label2)
        Me.panTage.Controls.Add(Me.edtcos)
        Me.panTage.Controls.Add(Me.Label42)
        Me.panTage.Controls.Add(Me.Label1)
        Me.panTage.Controls.Add(Me.Label37)
        Me.panTage.Controls.Add(Me.Label36)
        Me.panTage.Controls.Add(Me.DateTo)
        Me.panTage.Controls.Add(Me.DateFrom)
        Me.panTage.Controls.Add(Me.Label14)
        Me.panTage.Controls.Add(Me.Label39)
        Me.panTage.Controls.Add(Me.Label38)
        Me.panTage.Controls.Add(Me.TimeTo)
        Me.panTage.Controls.Add(Me.TimeFrom)
        Me.panTage.Controls.Add(Me.butWE)
        Me.panTage.Controls.Add(Me.butWerktag)
        Me.panTage.Controls.Add(Me.chkTag1)
        Me.panTage.Controls.Add(Me.chkTag7)
        Me.panTage.Controls.Add(Me.chkTag6)
        Me.panTage.Controls.Add(Me.chkTag5)
        Me.panTage.Controls.Add(Me.chkTag4)
        Me.panTage.Controls.Add(Me.chkTag3)
        Me.panTage.Controls.Add(Me.chkTag2)
        resources.ApplyResources(Me.panTage, "panTage")
        Me.panTage.Name = "panTage"
        '
        'butNote
        '
        resources.ApplyResources(Me.butNote, "butNote")
        Me.butNote.Name = "butNote"
        Me.butNote.UseVisualStyleBackColor = True
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Name = "Label2"
        '
        'edtcos
        '
        resources.ApplyResources(Me.edtcos, "edtcos")
        Me.edtcos.Name = "edtcos"
        '
        'Label42
        '
        resources.ApplyResources(Me.Label42, "Label42")
        Me.Label42.Name = "Label42"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label37
        '
        resources.ApplyResources(Me.Label37, "Label37")
        Me.Label37.Name = "Label37"
        '
        'Label36
        '
        resources.ApplyResources(Me.Label36, "Label36")
        Me.Label36.Name = "Label36"
        '
        'DateTo
        '
        resources.ApplyResources(Me.DateTo, "DateTo")
        Me.DateTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTo.Name = "DateTo"
        '
        'DateFrom
        '
        resources.ApplyResources(Me.DateFrom, "DateFrom")
        Me.DateFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateFrom.Name = "DateFrom"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'Label39
        '
        resources.ApplyResources(Me.Label39, "Label39")
        Me.Label39.Name = "Label39"
        '
        'Label38
        '
        resources.ApplyResources(Me.Label38, "Label38")
        Me.Label38.Name = "Label38"
        '
        'TimeTo
        '
        resources.ApplyResources(Me.TimeTo, "TimeTo")
        Me.TimeTo.Name = "TimeTo"
        Me.TimeTo.ShowUpDown = True
        '
        'TimeFrom
        '
        resources.ApplyResources(Me.TimeFrom, "TimeFrom")
        Me.TimeFrom.Name = "TimeFrom"
        Me.TimeFrom.ShowUpDown = True
        '
        'butWE
        '
        resources.ApplyResources(Me.butWE, "butWE")
        Me.butWE.Name = "butWE"
        Me.butWE.UseVisualStyleBackColor = True
        '
        'butWerktag
        '
        resources.ApplyResources(Me.butWerktag, "butWerktag")
        Me.butWerktag.Name = "butWerktag"
        Me.butWerktag.UseVisualStyleBackColor = True
        '
        'chkTag1
        '
        resources.ApplyResources(Me.chkTag1, "chkTag1")
        Me.chkTag1.Name = "chkTag1"
        Me.chkTag1.UseVisualStyleBackColor = True
        '
        'chkTag7
        '
        resources.ApplyResources(Me.chkTag7, "chkTag7")
        Me.chkTag7.Name = "chkTag7"
        Me.chkTag7.UseVisualStyleBackColor = True
        '
        'chkTag6
        '
        resources.ApplyResources(Me.chkTag6, "chkTag6")
        Me.chkTag6.Name = "chkTag6"
        Me.chkTag6.UseVisualStyleBackColor = True
        '
        'chkTag5
        '
        resources.ApplyResources(Me.chkTag5, "chkTag5")
        Me.chkTag5.Name = "chkTag5"
        Me.chkTag5.UseVisualStyleBackColor = True
        '
        'chkTag4
        '
        resources.ApplyResources(Me.chkTag4, "chkTag4")
        Me.chkTag4.Name = "chkTag4"
        Me.chkTag4.UseVisualStyleBackColor = True
        '
        'chkTag3
        '
        resources.ApplyResources(Me.chkTag3, "chkTag3")
        Me.chkTag3.Name = "chkTag3"
        Me.chkTag3.UseVisualStyleBackColor = True
        '
        'chkTag2
        '
        resources.ApplyResources(Me.chkTag2, "chkTag2")
        Me.chkTag2.Name = "chkTag2"
        Me.chkTag2.UseVisualStyleBackColor = True
        '
        'txtHeader2
        '
        resources.ApplyResources(Me.txtHeader2, "txtHeader2")
        Me.txtHeader2.Name = "txtHeader2"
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
        'ZeitraumS
        '
        resources.ApplyResources(Me.ZeitraumS, "ZeitraumS")
        Me.ZeitraumS.Name = "ZeitraumS"
        '
        'ZeitraumE
        '
        resources.ApplyResources(Me.ZeitraumE, "ZeitraumE")
        Me.ZeitraumE.Name = "ZeitraumE"
        '
        'mnuMain
        '
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateiToolStripMenuItem, Me.ToolStripMenuItem1})
        resources.ApplyResources(Me.mnuMain, "mnuMain")
        Me.mnuMain.Name = "mnuMain"
        '
        'DateiToolStripMenuItem
        '
        Me.DateiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MP_Open, Me.ToolStripSeparator1, Me.BeendenToolStripMenuItem})
        Me.DateiToolStripMenuItem.Name = "DateiToolStripMenuItem"
        resources.ApplyResources(Me.DateiToolStripMenuItem, "DateiToolStripMenuItem")
        '
        'MP_Open
        '
        Me.MP_Open.Name = "MP_Open"
        resources.ApplyResources(Me.MP_Open, "MP_Open")
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'BeendenToolStripMenuItem
        '
        Me.BeendenToolStripMenuItem.Name = "BeendenToolStripMenuItem"
        resources.ApplyResources(Me.BeendenToolStripMenuItem, "BeendenToolStripMenuItem")
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InfoToolStripMenuItem})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
        '
        'InfoToolStripMenuItem
        '
        Me.InfoToolStripMenuItem.Name = "InfoToolStripMenuItem"
        resources.ApplyResources(Me.InfoToolStripMenuItem, "InfoToolStripMenuItem")
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'txtMessung
        '
        resources.ApplyResources(Me.txtMessung, "txtMessung")
        Me.txtMessung.Name = "txtMessung"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'txtCumBlind
        '
        resources.ApplyResources(Me.txtCumBlind, "txtCumBlind")
        Me.txtCumBlind.Name = "txtCumBlind"
        '
        'txtCumWirk
        '
        resources.ApplyResources(Me.txtCumWirk, "txtCumWirk")
        Me.txtCumWirk.Name = "txtCumWirk"
        '
        'txtCosCalc
        '
        resources.ApplyResources(Me.txtCosCalc, "txtCosCalc")
        Me.txtCosCalc.Name = "txtCosCalc"
        '
        'txtMaxPCum
        '
        resources.ApplyResources(Me.txtMaxPCum, "txtMaxPCum")
        Me.txtMaxPCum.Name = "txtMaxPCum"
        '
        'txtQErf
        '
        resources.ApplyResources(Me.txtQErf, "txtQErf")
        Me.txtQErf.Name = "txtQErf"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.Name = "Label22"
        '
        'txtLinie1
        '
        Me.txtLinie1.BackColor = System.Drawing.Color.Black
        Me.txtLinie1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.txtLinie1, "txtLinie1")
        Me.txtLinie1.Name = "txtLinie1"
        '
        'Label40
        '
        Me.Label40.BackColor = System.Drawing.Color.Black
        Me.Label40.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label40, "Label40")
        Me.Label40.Name = "Label40"
        '
        'txtHeaderText1
        '
        resources.ApplyResources(Me.txtHeaderText1, "txtHeaderText1")
        Me.txtHeaderText1.Name = "txtHeaderText1"
        '
        'txtHeaderText2
        '
        resources.ApplyResources(Me.txtHeaderText2, "txtHeaderText2")
        Me.txtHeaderText2.Name = "txtHeaderText2"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.BackColor = System.Drawing.SystemColors.Control
        Me.Label15.Name = "Label15"
        '
        'txtIndKap
        '
        resources.ApplyResources(Me.txtIndKap, "txtIndKap")
        Me.txtIndKap.Name = "txtIndKap"
        '
        'PrnSel
        '
        Me.PrnSel.UseEXDialog = True
        '
        'picNote1
        '
        resources.ApplyResources(Me.picNote1, "picNote1")
        Me.picNote1.Name = "picNote1"
        Me.picNote1.TabStop = False
        '
        'frmMain
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.picNote1)
        Me.Controls.Add(Me.butCalc)
        Me.Controls.Add(Me.panTage)
        Me.Controls.Add(Me.txtIndKap)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.txtHeaderText2)
        Me.Controls.Add(Me.txtHeaderText1)
        Me.Controls.Add(Me.Label40)
        Me.Controls.Add(Me.txtLinie1)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.txtQErf)
        Me.Controls.Add(Me.txtMaxPCum)
        Me.Controls.Add(Me.txtCosCalc)
        Me.Controls.Add(Me.txtCumWirk)
        Me.Controls.Add(Me.txtCumBlind)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtMessung)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.ZeitraumE)
        Me.Controls.Add(Me.ZeitraumS)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtHeader2)
        Me.Controls.Add(Me.txtHeader1)
        Me.Controls.Add(Me.butClose)
        Me.Controls.Add(Me.butPrint)
        Me.Controls.Add(Me.butSave)
        Me.Controls.Add(Me.butZusatz)
        Me.Controls.Add(Me.txtGesamtZeitraum)
        Me.Controls.Add(Me.mnuMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MainMenuStrip = Me.mnuMain
        Me.Name = "frmMain"
        Me.panTage.ResumeLayout(False)
        Me.panTage.PerformLayout()
        Me.mnuMain.ResumeLayout(False)
        Me.mnuMain.PerformLayout()
        CType(Me.picNote1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtGesamtZeitraum As System.Windows.Forms.Label
    Friend WithEvents butZusatz As System.Windows.Forms.Button
    Friend WithEvents butSave As System.Windows.Forms.Button
    Friend WithEvents butPrint As System.Windows.Forms.Button
    Friend WithEvents butClose As System.Windows.Forms.Button
    Friend WithEvents butCalc As System.Windows.Forms.Button
    Friend WithEvents txtHeader1 As System.Windows.Forms.Label
    Friend WithEvents panTage As System.Windows.Forms.Panel
    Friend WithEvents butWE As System.Windows.Forms.Button
    Friend WithEvents butWerktag As System.Windows.Forms.Button
    Friend WithEvents chkTag1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkTag7 As System.Windows.Forms.CheckBox
    Friend WithEvents chkTag6 As System.Windows.Forms.CheckBox
    Friend WithEvents chkTag5 As System.Windows.Forms.CheckBox
    Friend WithEvents chkTag4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkTag3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkTag2 As System.Windows.Forms.CheckBox
    Friend WithEvents txtHeader2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ZeitraumS As System.Windows.Forms.Label
    Friend WithEvents ZeitraumE As System.Windows.Forms.Label
    Friend WithEvents mnuMain As System.Windows.Forms.MenuStrip
    Friend WithEvents DateiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MP_Open As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtMessung As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtCumBlind As System.Windows.Forms.Label
    Friend WithEvents txtCumWirk As System.Windows.Forms.Label
    Friend WithEvents txtCosCalc As System.Windows.Forms.Label
    Friend WithEvents txtMaxPCum As System.Windows.Forms.Label
    Friend WithEvents txtQErf As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtLinie1 As System.Windows.Forms.Label
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InfoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents TimeTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents TimeFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtHeaderText1 As System.Windows.Forms.Label
    Friend WithEvents txtHeaderText2 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BeendenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtIndKap As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents edtcos As System.Windows.Forms.TextBox
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents DateTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents PrnDoc As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrnSel As System.Windows.Forms.PrintDialog
    Friend WithEvents picNote1 As System.Windows.Forms.PictureBox
    Friend WithEvents butNote As System.Windows.Forms.Button
End Class
