<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Druck
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Druck))
        Me.panInfo1 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.edtMessENde = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.edtMessStart = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.edtDate = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtZeitraum = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtZeit = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.panWochentage = New System.Windows.Forms.Panel()
        Me.txtTagJN6 = New System.Windows.Forms.Label()
        Me.txtTag6 = New System.Windows.Forms.Label()
        Me.txtTagJN5 = New System.Windows.Forms.Label()
        Me.txtTag5 = New System.Windows.Forms.Label()
        Me.txtTagJN4 = New System.Windows.Forms.Label()
        Me.txtTag4 = New System.Windows.Forms.Label()
        Me.txtTagJN3 = New System.Windows.Forms.Label()
        Me.txtTag3 = New System.Windows.Forms.Label()
        Me.txtTagJN2 = New System.Windows.Forms.Label()
        Me.txtTag2 = New System.Windows.Forms.Label()
        Me.txtTagJN1 = New System.Windows.Forms.Label()
        Me.txtTagJN0 = New System.Windows.Forms.Label()
        Me.txtTag1 = New System.Windows.Forms.Label()
        Me.txtTag0 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.edtWirk = New System.Windows.Forms.TextBox()
        Me.edtBlind = New System.Windows.Forms.TextBox()
        Me.edtIstCos = New System.Windows.Forms.TextBox()
        Me.edtKumP = New System.Windows.Forms.TextBox()
        Me.edtZielCos = New System.Windows.Forms.TextBox()
        Me.panInfo0 = New System.Windows.Forms.Panel()
        Me.edtHead1 = New System.Windows.Forms.TextBox()
        Me.edtHead0 = New System.Windows.Forms.TextBox()
        Me.edtInfo3 = New System.Windows.Forms.TextBox()
        Me.edtInfo2 = New System.Windows.Forms.TextBox()
        Me.edtInfo1 = New System.Windows.Forms.TextBox()
        Me.edtInfo0 = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.edtQErf = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.edtLeer = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.panInfo1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.panWochentage.SuspendLayout()
        Me.panInfo0.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'panInfo1
        '
        Me.panInfo1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.panInfo1.Controls.Add(Me.Label2)
        Me.panInfo1.Controls.Add(Me.Label20)
        Me.panInfo1.Controls.Add(Me.Label21)
        Me.panInfo1.Controls.Add(Me.edtMessENde)
        Me.panInfo1.Controls.Add(Me.Label19)
        Me.panInfo1.Controls.Add(Me.edtMessStart)
        Me.panInfo1.Controls.Add(Me.Label1)
        Me.panInfo1.Location = New System.Drawing.Point(12, 510)
        Me.panInfo1.Name = "panInfo1"
        Me.panInfo1.Size = New System.Drawing.Size(664, 55)
        Me.panInfo1.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(3, 54)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(49, 14)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Kontakt"
        Me.Label2.Visible = False
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(339, 34)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(89, 14)
        Me.Label20.TabIndex = 10
        Me.Label20.Text = "Messung Ende"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(339, 15)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(88, 14)
        Me.Label21.TabIndex = 8
        Me.Label21.Text = "Messung Start"
        '
        'edtMessENde
        '
        Me.edtMessENde.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.edtMessENde.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.edtMessENde.Location = New System.Drawing.Point(440, 36)
        Me.edtMessENde.Name = "edtMessENde"
        Me.edtMessENde.Size = New System.Drawing.Size(215, 13)
        Me.edtMessENde.TabIndex = 7
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(3, 34)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(55, 14)
        Me.Label19.TabIndex = 4
        Me.Label19.Text = "Adresse"
        Me.Label19.Visible = False
        '
        'edtMessStart
        '
        Me.edtMessStart.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.edtMessStart.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.edtMessStart.Location = New System.Drawing.Point(440, 17)
        Me.edtMessStart.Name = "edtMessStart"
        Me.edtMessStart.Size = New System.Drawing.Size(215, 13)
        Me.edtMessStart.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(42, 14)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Kunde"
        Me.Label1.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(15)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Padding = New System.Windows.Forms.Padding(15)
        Me.PictureBox1.Size = New System.Drawing.Size(236, 105)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.TextBox2)
        Me.Panel2.Location = New System.Drawing.Point(247, 12)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(356, 105)
        Me.Panel2.TabIndex = 5
        '
        'TextBox2
        '
        Me.TextBox2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox2.Font = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2.Location = New System.Drawing.Point(-1, 45)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(355, 17)
        Me.TextBox2.TabIndex = 6
        Me.TextBox2.Text = "Kompensationsauslegung"
        Me.TextBox2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.edtDate)
        Me.Panel3.Location = New System.Drawing.Point(602, 12)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(74, 105)
        Me.Panel3.TabIndex = 6
        '
        'edtDate
        '
        Me.edtDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.edtDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.edtDate.Location = New System.Drawing.Point(-1, 35)
        Me.edtDate.Multiline = True
        Me.edtDate.Name = "edtDate"
        Me.edtDate.Size = New System.Drawing.Size(72, 33)
        Me.edtDate.TabIndex = 6
        Me.edtDate.Text = "10.10.2011" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Seite 1 / 1"
        Me.edtDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(36, 332)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(130, 14)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Wirkarbeit Verbrauch [+E]"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(36, 355)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(140, 14)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Blindarbeit Verbrauch [+EQ]"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(36, 378)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(130, 14)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Durchschnittlicher Ist-cos"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(36, 401)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(195, 14)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "Kumulierte Wirkleistungsspitze (15 min)"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(36, 424)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(113, 14)
        Me.Label8.TabIndex = 11
        Me.Label8.Text = "Angestrebter Ziel-cos"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(36, 247)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(57, 14)
        Me.Label10.TabIndex = 13
        Me.Label10.Text = "Zeitraum"
        '
        'txtZeitraum
        '
        Me.txtZeitraum.AutoSize = True
        Me.txtZeitraum.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtZeitraum.Location = New System.Drawing.Point(36, 270)
        Me.txtZeitraum.Name = "txtZeitraum"
        Me.txtZeitraum.Size = New System.Drawing.Size(13, 14)
        Me.txtZeitraum.TabIndex = 14
        Me.txtZeitraum.Text = "0"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(220, 247)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(89, 14)
        Me.Label11.TabIndex = 15
        Me.Label11.Text = "Täglich von bis"
        '
        'txtZeit
        '
        Me.txtZeit.AutoSize = True
        Me.txtZeit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtZeit.Location = New System.Drawing.Point(220, 270)
        Me.txtZeit.Name = "txtZeit"
        Me.txtZeit.Size = New System.Drawing.Size(13, 14)
        Me.txtZeit.TabIndex = 16
        Me.txtZeit.Text = "0"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(442, 247)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(75, 14)
        Me.Label13.TabIndex = 17
        Me.Label13.Text = "Wochentage"
        '
        'panWochentage
        '
        Me.panWochentage.Controls.Add(Me.txtTagJN6)
        Me.panWochentage.Controls.Add(Me.txtTag6)
        Me.panWochentage.Controls.Add(Me.txtTagJN5)
        Me.panWochentage.Controls.Add(Me.txtTag5)
        Me.panWochentage.Controls.Add(Me.txtTagJN4)
        Me.panWochentage.Controls.Add(Me.txtTag4)
        Me.panWochentage.Controls.Add(Me.txtTagJN3)
        Me.panWochentage.Controls.Add(Me.txtTag3)
        Me.panWochentage.Controls.Add(Me.txtTagJN2)
        Me.panWochentage.Controls.Add(Me.txtTag2)
        Me.panWochentage.Controls.Add(Me.txtTagJN1)
        Me.panWochentage.Controls.Add(Me.txtTagJN0)
        Me.panWochentage.Controls.Add(Me.txtTag1)
        Me.panWochentage.Controls.Add(Me.txtTag0)
        Me.panWochentage.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panWochentage.Location = New System.Drawing.Point(440, 270)
        Me.panWochentage.Name = "panWochentage"
        Me.panWochentage.Size = New System.Drawing.Size(153, 42)
        Me.panWochentage.TabIndex = 20
        '
        'txtTagJN6
        '
        Me.txtTagJN6.AutoSize = True
        Me.txtTagJN6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTagJN6.Location = New System.Drawing.Point(113, 21)
        Me.txtTagJN6.Name = "txtTagJN6"
        Me.txtTagJN6.Size = New System.Drawing.Size(14, 14)
        Me.txtTagJN6.TabIndex = 30
        Me.txtTagJN6.Text = "X"
        '
        'txtTag6
        '
        Me.txtTag6.AutoSize = True
        Me.txtTag6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTag6.Location = New System.Drawing.Point(134, -1)
        Me.txtTag6.Name = "txtTag6"
        Me.txtTag6.Size = New System.Drawing.Size(14, 14)
        Me.txtTag6.TabIndex = 29
        Me.txtTag6.Text = "S"
        '
        'txtTagJN5
        '
        Me.txtTagJN5.AutoSize = True
        Me.txtTagJN5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTagJN5.Location = New System.Drawing.Point(91, 21)
        Me.txtTagJN5.Name = "txtTagJN5"
        Me.txtTagJN5.Size = New System.Drawing.Size(14, 14)
        Me.txtTagJN5.TabIndex = 28
        Me.txtTagJN5.Text = "X"
        '
        'txtTag5
        '
        Me.txtTag5.AutoSize = True
        Me.txtTag5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTag5.Location = New System.Drawing.Point(112, -1)
        Me.txtTag5.Name = "txtTag5"
        Me.txtTag5.Size = New System.Drawing.Size(14, 14)
        Me.txtTag5.TabIndex = 27
        Me.txtTag5.Text = "S"
        '
        'txtTagJN4
        '
        Me.txtTagJN4.AutoSize = True
        Me.txtTagJN4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTagJN4.Location = New System.Drawing.Point(69, 21)
        Me.txtTagJN4.Name = "txtTagJN4"
        Me.txtTagJN4.Size = New System.Drawing.Size(14, 14)
        Me.txtTagJN4.TabIndex = 26
        Me.txtTagJN4.Text = "X"
        '
        'txtTag4
        '
        Me.txtTag4.AutoSize = True
        Me.txtTag4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTag4.Location = New System.Drawing.Point(90, -1)
        Me.txtTag4.Name = "txtTag4"
        Me.txtTag4.Size = New System.Drawing.Size(13, 14)
        Me.txtTag4.TabIndex = 25
        Me.txtTag4.Text = "F"
        '
        'txtTagJN3
        '
        Me.txtTagJN3.AutoSize = True
        Me.txtTagJN3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTagJN3.Location = New System.Drawing.Point(47, 21)
        Me.txtTagJN3.Name = "txtTagJN3"
        Me.txtTagJN3.Size = New System.Drawing.Size(14, 14)
        Me.txtTagJN3.TabIndex = 24
        Me.txtTagJN3.Text = "X"
        '
        'txtTag3
        '
        Me.txtTag3.AutoSize = True
        Me.txtTag3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTag3.Location = New System.Drawing.Point(68, -1)
        Me.txtTag3.Name = "txtTag3"
        Me.txtTag3.Size = New System.Drawing.Size(14, 14)
        Me.txtTag3.TabIndex = 23
        Me.txtTag3.Text = "D"
        '
        'txtTagJN2
        '
        Me.txtTagJN2.AutoSize = True
        Me.txtTagJN2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTagJN2.Location = New System.Drawing.Point(25, 21)
        Me.txtTagJN2.Name = "txtTagJN2"
        Me.txtTagJN2.Size = New System.Drawing.Size(14, 14)
        Me.txtTagJN2.TabIndex = 22
        Me.txtTagJN2.Text = "X"
        '
        'txtTag2
        '
        Me.txtTag2.AutoSize = True
        Me.txtTag2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTag2.Location = New System.Drawing.Point(46, -1)
        Me.txtTag2.Name = "txtTag2"
        Me.txtTag2.Size = New System.Drawing.Size(17, 14)
        Me.txtTag2.TabIndex = 21
        Me.txtTag2.Text = "M"
        '
        'txtTagJN1
        '
        Me.txtTagJN1.AutoSize = True
        Me.txtTagJN1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTagJN1.Location = New System.Drawing.Point(3, 21)
        Me.txtTagJN1.Name = "txtTagJN1"
        Me.txtTagJN1.Size = New System.Drawing.Size(14, 14)
        Me.txtTagJN1.TabIndex = 20
        Me.txtTagJN1.Text = "X"
        '
        'txtTagJN0
        '
        Me.txtTagJN0.AutoSize = True
        Me.txtTagJN0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTagJN0.Location = New System.Drawing.Point(134, 21)
        Me.txtTagJN0.Name = "txtTagJN0"
        Me.txtTagJN0.Size = New System.Drawing.Size(14, 14)
        Me.txtTagJN0.TabIndex = 19
        Me.txtTagJN0.Text = "X"
        '
        'txtTag1
        '
        Me.txtTag1.AutoSize = True
        Me.txtTag1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTag1.Location = New System.Drawing.Point(24, -1)
        Me.txtTag1.Name = "txtTag1"
        Me.txtTag1.Size = New System.Drawing.Size(14, 14)
        Me.txtTag1.TabIndex = 4
        Me.txtTag1.Text = "D"
        '
        'txtTag0
        '
        Me.txtTag0.AutoSize = True
        Me.txtTag0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTag0.Location = New System.Drawing.Point(2, -1)
        Me.txtTag0.Name = "txtTag0"
        Me.txtTag0.Size = New System.Drawing.Size(17, 14)
        Me.txtTag0.TabIndex = 3
        Me.txtTag0.Text = "M"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(398, 332)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(28, 14)
        Me.Label12.TabIndex = 22
        Me.Label12.Text = "kWh"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(398, 355)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(34, 14)
        Me.Label15.TabIndex = 23
        Me.Label15.Text = "kvarh"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(398, 401)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(22, 14)
        Me.Label16.TabIndex = 24
        Me.Label16.Text = "kW"
        '
        'edtWirk
        '
        Me.edtWirk.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.edtWirk.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.edtWirk.Location = New System.Drawing.Point(295, 332)
        Me.edtWirk.Name = "edtWirk"
        Me.edtWirk.Size = New System.Drawing.Size(97, 13)
        Me.edtWirk.TabIndex = 27
        Me.edtWirk.Text = "0,00"
        Me.edtWirk.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'edtBlind
        '
        Me.edtBlind.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.edtBlind.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.edtBlind.Location = New System.Drawing.Point(295, 355)
        Me.edtBlind.Name = "edtBlind"
        Me.edtBlind.Size = New System.Drawing.Size(97, 13)
        Me.edtBlind.TabIndex = 28
        Me.edtBlind.Text = "0,00"
        Me.edtBlind.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'edtIstCos
        '
        Me.edtIstCos.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.edtIstCos.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.edtIstCos.Location = New System.Drawing.Point(295, 378)
        Me.edtIstCos.Name = "edtIstCos"
        Me.edtIstCos.Size = New System.Drawing.Size(97, 13)
        Me.edtIstCos.TabIndex = 29
        Me.edtIstCos.Text = "0,00"
        Me.edtIstCos.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'edtKumP
        '
        Me.edtKumP.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.edtKumP.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.edtKumP.Location = New System.Drawing.Point(295, 401)
        Me.edtKumP.Name = "edtKumP"
        Me.edtKumP.Size = New System.Drawing.Size(97, 13)
        Me.edtKumP.TabIndex = 30
        Me.edtKumP.Text = "0,00"
        Me.edtKumP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'edtZielCos
        '
        Me.edtZielCos.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.edtZielCos.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.edtZielCos.Location = New System.Drawing.Point(295, 425)
        Me.edtZielCos.Name = "edtZielCos"
        Me.edtZielCos.Size = New System.Drawing.Size(97, 13)
        Me.edtZielCos.TabIndex = 31
        Me.edtZielCos.Text = "0,00"
        Me.edtZielCos.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'panInfo0
        '
        Me.panInfo0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.panInfo0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panInfo0.Controls.Add(Me.edtHead1)
        Me.panInfo0.Controls.Add(Me.edtHead0)
        Me.panInfo0.Controls.Add(Me.edtInfo3)
        Me.panInfo0.Controls.Add(Me.edtInfo2)
        Me.panInfo0.Controls.Add(Me.edtInfo1)
        Me.panInfo0.Controls.Add(Me.edtInfo0)
        Me.panInfo0.Controls.Add(Me.Label25)
        Me.panInfo0.Controls.Add(Me.Label24)
        Me.panInfo0.Location = New System.Drawing.Point(12, 135)
        Me.panInfo0.Name = "panInfo0"
        Me.panInfo0.Size = New System.Drawing.Size(664, 62)
        Me.panInfo0.TabIndex = 33
        '
        'edtHead1
        '
        Me.edtHead1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.edtHead1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.edtHead1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.edtHead1.Location = New System.Drawing.Point(6, 37)
        Me.edtHead1.Name = "edtHead1"
        Me.edtHead1.Size = New System.Drawing.Size(100, 13)
        Me.edtHead1.TabIndex = 16
        Me.edtHead1.Text = "Abteilung"
        '
        'edtHead0
        '
        Me.edtHead0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.edtHead0.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.edtHead0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.edtHead0.Location = New System.Drawing.Point(6, 12)
        Me.edtHead0.Name = "edtHead0"
        Me.edtHead0.Size = New System.Drawing.Size(100, 13)
        Me.edtHead0.TabIndex = 15
        Me.edtHead0.Text = "Firma"
        '
        'edtInfo3
        '
        Me.edtInfo3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.edtInfo3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.edtInfo3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.edtInfo3.Location = New System.Drawing.Point(386, 38)
        Me.edtInfo3.Name = "edtInfo3"
        Me.edtInfo3.Size = New System.Drawing.Size(265, 13)
        Me.edtInfo3.TabIndex = 14
        '
        'edtInfo2
        '
        Me.edtInfo2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.edtInfo2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.edtInfo2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.edtInfo2.Location = New System.Drawing.Point(386, 12)
        Me.edtInfo2.Name = "edtInfo2"
        Me.edtInfo2.Size = New System.Drawing.Size(265, 13)
        Me.edtInfo2.TabIndex = 13
        '
        'edtInfo1
        '
        Me.edtInfo1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.edtInfo1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.edtInfo1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.edtInfo1.Location = New System.Drawing.Point(116, 38)
        Me.edtInfo1.Name = "edtInfo1"
        Me.edtInfo1.Size = New System.Drawing.Size(265, 13)
        Me.edtInfo1.TabIndex = 4
        '
        'edtInfo0
        '
        Me.edtInfo0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.edtInfo0.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.edtInfo0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.edtInfo0.Location = New System.Drawing.Point(116, 12)
        Me.edtInfo0.Name = "edtInfo0"
        Me.edtInfo0.Size = New System.Drawing.Size(265, 13)
        Me.edtInfo0.TabIndex = 3
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(3, 35)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(60, 14)
        Me.Label25.TabIndex = 2
        Me.Label25.Text = "Abteilung"
        Me.Label25.Visible = False
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(3, 12)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(38, 14)
        Me.Label24.TabIndex = 1
        Me.Label24.Text = "Firma"
        Me.Label24.Visible = False
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.edtQErf)
        Me.Panel1.Controls.Add(Me.Label18)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Location = New System.Drawing.Point(12, 452)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(664, 52)
        Me.Panel1.TabIndex = 34
        '
        'edtQErf
        '
        Me.edtQErf.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.edtQErf.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.edtQErf.Location = New System.Drawing.Point(310, 18)
        Me.edtQErf.Name = "edtQErf"
        Me.edtQErf.Size = New System.Drawing.Size(69, 13)
        Me.edtQErf.TabIndex = 35
        Me.edtQErf.Text = "0,00"
        Me.edtQErf.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(23, 18)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(272, 14)
        Me.Label18.TabIndex = 34
        Me.Label18.Text = "Erforderliche kapazitive Kompensationsleistung"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(383, 18)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(31, 14)
        Me.Label17.TabIndex = 33
        Me.Label17.Text = "kvar"
        '
        'edtLeer
        '
        Me.edtLeer.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.edtLeer.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.edtLeer.Location = New System.Drawing.Point(656, 433)
        Me.edtLeer.Name = "edtLeer"
        Me.edtLeer.Size = New System.Drawing.Size(97, 13)
        Me.edtLeer.TabIndex = 36
        Me.edtLeer.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.White
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(161, 378)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(15, 15)
        Me.Label4.TabIndex = 72
        Me.Label4.Text = "φ"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.White
        Me.Label9.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(144, 423)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(15, 15)
        Me.Label9.TabIndex = 73
        Me.Label9.Text = "φ"
        '
        'Druck
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(680, 565)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.edtLeer)
        Me.Controls.Add(Me.panInfo1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.panInfo0)
        Me.Controls.Add(Me.edtZielCos)
        Me.Controls.Add(Me.edtKumP)
        Me.Controls.Add(Me.edtIstCos)
        Me.Controls.Add(Me.edtBlind)
        Me.Controls.Add(Me.edtWirk)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.panWochentage)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.txtZeit)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.txtZeitraum)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "Druck"
        Me.Text = "Druck"
        Me.panInfo1.ResumeLayout(False)
        Me.panInfo1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.panWochentage.ResumeLayout(False)
        Me.panWochentage.PerformLayout()
        Me.panInfo0.ResumeLayout(False)
        Me.panInfo0.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents panInfo1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents edtMessStart As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents edtDate As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtZeitraum As System.Windows.Forms.Label
    Friend WithEvents txtZeit As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents panWochentage As System.Windows.Forms.Panel
    Friend WithEvents txtTagJN6 As System.Windows.Forms.Label
    Friend WithEvents txtTag6 As System.Windows.Forms.Label
    Friend WithEvents txtTagJN5 As System.Windows.Forms.Label
    Friend WithEvents txtTag5 As System.Windows.Forms.Label
    Friend WithEvents txtTagJN4 As System.Windows.Forms.Label
    Friend WithEvents txtTag4 As System.Windows.Forms.Label
    Friend WithEvents txtTagJN3 As System.Windows.Forms.Label
    Friend WithEvents txtTag3 As System.Windows.Forms.Label
    Friend WithEvents txtTagJN2 As System.Windows.Forms.Label
    Friend WithEvents txtTag2 As System.Windows.Forms.Label
    Friend WithEvents txtTagJN1 As System.Windows.Forms.Label
    Friend WithEvents txtTagJN0 As System.Windows.Forms.Label
    Friend WithEvents txtTag1 As System.Windows.Forms.Label
    Friend WithEvents txtTag0 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents edtZielCos As System.Windows.Forms.TextBox
    Friend WithEvents edtKumP As System.Windows.Forms.TextBox
    Friend WithEvents edtIstCos As System.Windows.Forms.TextBox
    Friend WithEvents edtBlind As System.Windows.Forms.TextBox
    Friend WithEvents edtWirk As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents edtMessENde As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents panInfo0 As System.Windows.Forms.Panel
    Friend WithEvents edtInfo1 As System.Windows.Forms.TextBox
    Friend WithEvents edtInfo0 As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents edtQErf As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents edtLeer As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents edtHead1 As System.Windows.Forms.TextBox
    Friend WithEvents edtHead0 As System.Windows.Forms.TextBox
    Friend WithEvents edtInfo3 As System.Windows.Forms.TextBox
    Friend WithEvents edtInfo2 As System.Windows.Forms.TextBox
End Class
