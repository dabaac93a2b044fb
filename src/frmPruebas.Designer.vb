<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPruebas
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabLector = New System.Windows.Forms.TabPage()
        Me.btnReconectar = New System.Windows.Forms.Button()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnT2 = New System.Windows.Forms.Button()
        Me.txt5 = New System.Windows.Forms.TextBox()
        Me.btnL5 = New System.Windows.Forms.Button()
        Me.T = New System.Windows.Forms.Button()
        Me.btnT5 = New System.Windows.Forms.Button()
        Me.btnT9 = New System.Windows.Forms.Button()
        Me.btnT1 = New System.Windows.Forms.Button()
        Me.txt1 = New System.Windows.Forms.TextBox()
        Me.txt4 = New System.Windows.Forms.TextBox()
        Me.txt3 = New System.Windows.Forms.TextBox()
        Me.txt2 = New System.Windows.Forms.TextBox()
        Me.btnL4 = New System.Windows.Forms.Button()
        Me.btnL3 = New System.Windows.Forms.Button()
        Me.btnL2 = New System.Windows.Forms.Button()
        Me.btnCRF = New System.Windows.Forms.Button()
        Me.btnL1 = New System.Windows.Forms.Button()
        Me.btnCRI = New System.Windows.Forms.Button()
        Me.Button49 = New System.Windows.Forms.Button()
        Me.btnAlarmas = New System.Windows.Forms.Button()
        Me.txtAlarmas = New System.Windows.Forms.TextBox()
        Me.Button47 = New System.Windows.Forms.Button()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Button48 = New System.Windows.Forms.Button()
        Me.PanelTest = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button50 = New System.Windows.Forms.Button()
        Me.Button46 = New System.Windows.Forms.Button()
        Me.Button45 = New System.Windows.Forms.Button()
        Me.Button20 = New System.Windows.Forms.Button()
        Me.Button43 = New System.Windows.Forms.Button()
        Me.Button42 = New System.Windows.Forms.Button()
        Me.Button41 = New System.Windows.Forms.Button()
        Me.Button40 = New System.Windows.Forms.Button()
        Me.Button39 = New System.Windows.Forms.Button()
        Me.Button38 = New System.Windows.Forms.Button()
        Me.Button37 = New System.Windows.Forms.Button()
        Me.PS = New System.Windows.Forms.Button()
        Me.Button36 = New System.Windows.Forms.Button()
        Me.Button35 = New System.Windows.Forms.Button()
        Me.Button34 = New System.Windows.Forms.Button()
        Me.Button33 = New System.Windows.Forms.Button()
        Me.Button32 = New System.Windows.Forms.Button()
        Me.Button30 = New System.Windows.Forms.Button()
        Me.Button44 = New System.Windows.Forms.Button()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.cboClase = New System.Windows.Forms.ComboBox()
        Me.cboTipoClase = New System.Windows.Forms.ComboBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Button31 = New System.Windows.Forms.Button()
        Me.Button29 = New System.Windows.Forms.Button()
        Me.Button28 = New System.Windows.Forms.Button()
        Me.Button27 = New System.Windows.Forms.Button()
        Me.Button26 = New System.Windows.Forms.Button()
        Me.Button25 = New System.Windows.Forms.Button()
        Me.Button24 = New System.Windows.Forms.Button()
        Me.Button23 = New System.Windows.Forms.Button()
        Me.Button22 = New System.Windows.Forms.Button()
        Me.Button21 = New System.Windows.Forms.Button()
        Me.Button18 = New System.Windows.Forms.Button()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button19 = New System.Windows.Forms.Button()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.btnCerrar = New System.Windows.Forms.Button()
        Me.Button56 = New System.Windows.Forms.Button()
        Me.Button55 = New System.Windows.Forms.Button()
        Me.Button54 = New System.Windows.Forms.Button()
        Me.Button53 = New System.Windows.Forms.Button()
        Me.Button52 = New System.Windows.Forms.Button()
        Me.Button51 = New System.Windows.Forms.Button()
        Me.txtEstatusTransacciones2 = New System.Windows.Forms.TextBox()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.txtResultado = New System.Windows.Forms.TextBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.txtTexto = New System.Windows.Forms.TextBox()
        Me.TabTitulacion = New System.Windows.Forms.TabPage()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.btnWeb = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtURL = New System.Windows.Forms.TextBox()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.TabFoto = New System.Windows.Forms.TabPage()
        Me.BuscarFoto = New System.Windows.Forms.Button()
        Me.PictureFoto = New System.Windows.Forms.PictureBox()
        Me.tmrLectura = New System.Windows.Forms.Timer(Me.components)
        Me.btnCargarCamaras = New System.Windows.Forms.Button()
        Me.txtCamara = New System.Windows.Forms.TextBox()
        Me.TabControl1.SuspendLayout()
        Me.TabLector.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.PanelTest.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabTitulacion.SuspendLayout()
        Me.TabFoto.SuspendLayout()
        CType(Me.PictureFoto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabLector)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabTitulacion)
        Me.TabControl1.Controls.Add(Me.TabFoto)
        Me.TabControl1.Location = New System.Drawing.Point(0, 13)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1322, 589)
        Me.TabControl1.TabIndex = 0
        '
        'TabLector
        '
        Me.TabLector.Controls.Add(Me.btnReconectar)
        Me.TabLector.Location = New System.Drawing.Point(4, 25)
        Me.TabLector.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TabLector.Name = "TabLector"
        Me.TabLector.Size = New System.Drawing.Size(1314, 560)
        Me.TabLector.TabIndex = 2
        Me.TabLector.Text = "Dispositivos"
        Me.TabLector.UseVisualStyleBackColor = True
        '
        'btnReconectar
        '
        Me.btnReconectar.Location = New System.Drawing.Point(9, 19)
        Me.btnReconectar.Margin = New System.Windows.Forms.Padding(4)
        Me.btnReconectar.Name = "btnReconectar"
        Me.btnReconectar.Size = New System.Drawing.Size(100, 28)
        Me.btnReconectar.TabIndex = 312
        Me.btnReconectar.Tag = "Desarrollo"
        Me.btnReconectar.Text = "Reconectar"
        Me.btnReconectar.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Panel2)
        Me.TabPage3.Controls.Add(Me.Button49)
        Me.TabPage3.Controls.Add(Me.btnAlarmas)
        Me.TabPage3.Controls.Add(Me.txtAlarmas)
        Me.TabPage3.Controls.Add(Me.Button47)
        Me.TabPage3.Controls.Add(Me.TextBox3)
        Me.TabPage3.Controls.Add(Me.Button48)
        Me.TabPage3.Controls.Add(Me.PanelTest)
        Me.TabPage3.Controls.Add(Me.Panel1)
        Me.TabPage3.Location = New System.Drawing.Point(4, 25)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(1314, 560)
        Me.TabPage3.TabIndex = 3
        Me.TabPage3.Text = "PISO"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btnT2)
        Me.Panel2.Controls.Add(Me.txt5)
        Me.Panel2.Controls.Add(Me.btnL5)
        Me.Panel2.Controls.Add(Me.T)
        Me.Panel2.Controls.Add(Me.btnT5)
        Me.Panel2.Controls.Add(Me.btnT9)
        Me.Panel2.Controls.Add(Me.btnT1)
        Me.Panel2.Controls.Add(Me.txt1)
        Me.Panel2.Controls.Add(Me.txt4)
        Me.Panel2.Controls.Add(Me.txt3)
        Me.Panel2.Controls.Add(Me.txt2)
        Me.Panel2.Controls.Add(Me.btnL4)
        Me.Panel2.Controls.Add(Me.btnL3)
        Me.Panel2.Controls.Add(Me.btnL2)
        Me.Panel2.Controls.Add(Me.btnCRF)
        Me.Panel2.Controls.Add(Me.btnL1)
        Me.Panel2.Controls.Add(Me.btnCRI)
        Me.Panel2.Location = New System.Drawing.Point(282, 275)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(529, 159)
        Me.Panel2.TabIndex = 232
        '
        'btnT2
        '
        Me.btnT2.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnT2.Location = New System.Drawing.Point(448, 3)
        Me.btnT2.Name = "btnT2"
        Me.btnT2.Size = New System.Drawing.Size(49, 30)
        Me.btnT2.TabIndex = 245
        Me.btnT2.Text = "2"
        Me.btnT2.UseVisualStyleBackColor = True
        Me.btnT2.UseWaitCursor = True
        '
        'txt5
        '
        Me.txt5.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txt5.Location = New System.Drawing.Point(108, 118)
        Me.txt5.Name = "txt5"
        Me.txt5.Size = New System.Drawing.Size(142, 22)
        Me.txt5.TabIndex = 244
        Me.txt5.Text = "OHLM00705751"
        Me.txt5.UseWaitCursor = True
        '
        'btnL5
        '
        Me.btnL5.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnL5.Location = New System.Drawing.Point(52, 115)
        Me.btnL5.Name = "btnL5"
        Me.btnL5.Size = New System.Drawing.Size(50, 23)
        Me.btnL5.TabIndex = 243
        Me.btnL5.Text = "LEC"
        Me.btnL5.UseVisualStyleBackColor = True
        Me.btnL5.UseWaitCursor = True
        '
        'T
        '
        Me.T.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.T.Location = New System.Drawing.Point(400, 3)
        Me.T.Name = "T"
        Me.T.Size = New System.Drawing.Size(49, 30)
        Me.T.TabIndex = 242
        Me.T.Text = "10"
        Me.T.UseVisualStyleBackColor = True
        Me.T.UseWaitCursor = True
        '
        'btnT5
        '
        Me.btnT5.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnT5.Location = New System.Drawing.Point(351, 3)
        Me.btnT5.Name = "btnT5"
        Me.btnT5.Size = New System.Drawing.Size(49, 30)
        Me.btnT5.TabIndex = 241
        Me.btnT5.Text = "5"
        Me.btnT5.UseVisualStyleBackColor = True
        Me.btnT5.UseWaitCursor = True
        '
        'btnT9
        '
        Me.btnT9.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnT9.Location = New System.Drawing.Point(303, 3)
        Me.btnT9.Name = "btnT9"
        Me.btnT9.Size = New System.Drawing.Size(49, 30)
        Me.btnT9.TabIndex = 240
        Me.btnT9.Text = "9"
        Me.btnT9.UseVisualStyleBackColor = True
        Me.btnT9.UseWaitCursor = True
        '
        'btnT1
        '
        Me.btnT1.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnT1.Location = New System.Drawing.Point(254, 3)
        Me.btnT1.Name = "btnT1"
        Me.btnT1.Size = New System.Drawing.Size(49, 30)
        Me.btnT1.TabIndex = 239
        Me.btnT1.Text = "1"
        Me.btnT1.UseVisualStyleBackColor = True
        Me.btnT1.UseWaitCursor = True
        '
        'txt1
        '
        Me.txt1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txt1.Location = New System.Drawing.Point(106, 3)
        Me.txt1.Name = "txt1"
        Me.txt1.Size = New System.Drawing.Size(142, 22)
        Me.txt1.TabIndex = 238
        Me.txt1.Text = "CPFI10166308.."
        Me.txt1.UseWaitCursor = True
        '
        'txt4
        '
        Me.txt4.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txt4.Location = New System.Drawing.Point(108, 90)
        Me.txt4.Name = "txt4"
        Me.txt4.Size = New System.Drawing.Size(142, 22)
        Me.txt4.TabIndex = 237
        Me.txt4.Text = "OHLM00705751"
        Me.txt4.UseWaitCursor = True
        '
        'txt3
        '
        Me.txt3.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txt3.Location = New System.Drawing.Point(107, 59)
        Me.txt3.Name = "txt3"
        Me.txt3.Size = New System.Drawing.Size(142, 22)
        Me.txt3.TabIndex = 236
        Me.txt3.Text = "IMDM25987474.."
        Me.txt3.UseWaitCursor = True
        '
        'txt2
        '
        Me.txt2.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txt2.Location = New System.Drawing.Point(107, 29)
        Me.txt2.Name = "txt2"
        Me.txt2.Size = New System.Drawing.Size(142, 22)
        Me.txt2.TabIndex = 235
        Me.txt2.Text = "CPFI11069849.."
        Me.txt2.UseWaitCursor = True
        '
        'btnL4
        '
        Me.btnL4.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnL4.Location = New System.Drawing.Point(52, 87)
        Me.btnL4.Name = "btnL4"
        Me.btnL4.Size = New System.Drawing.Size(50, 23)
        Me.btnL4.TabIndex = 234
        Me.btnL4.Text = "LEC"
        Me.btnL4.UseVisualStyleBackColor = True
        Me.btnL4.UseWaitCursor = True
        '
        'btnL3
        '
        Me.btnL3.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnL3.Location = New System.Drawing.Point(51, 58)
        Me.btnL3.Name = "btnL3"
        Me.btnL3.Size = New System.Drawing.Size(50, 23)
        Me.btnL3.TabIndex = 233
        Me.btnL3.Text = "LEC"
        Me.btnL3.UseVisualStyleBackColor = True
        Me.btnL3.UseWaitCursor = True
        '
        'btnL2
        '
        Me.btnL2.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnL2.Location = New System.Drawing.Point(51, 29)
        Me.btnL2.Name = "btnL2"
        Me.btnL2.Size = New System.Drawing.Size(50, 23)
        Me.btnL2.TabIndex = 232
        Me.btnL2.Text = "LEC"
        Me.btnL2.UseVisualStyleBackColor = True
        Me.btnL2.UseWaitCursor = True
        '
        'btnCRF
        '
        Me.btnCRF.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCRF.Location = New System.Drawing.Point(256, 115)
        Me.btnCRF.Name = "btnCRF"
        Me.btnCRF.Size = New System.Drawing.Size(50, 23)
        Me.btnCRF.TabIndex = 231
        Me.btnCRF.Text = "CRF"
        Me.btnCRF.UseVisualStyleBackColor = True
        Me.btnCRF.UseWaitCursor = True
        '
        'btnL1
        '
        Me.btnL1.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnL1.Location = New System.Drawing.Point(51, 0)
        Me.btnL1.Name = "btnL1"
        Me.btnL1.Size = New System.Drawing.Size(50, 23)
        Me.btnL1.TabIndex = 8
        Me.btnL1.Text = "LEC"
        Me.btnL1.UseVisualStyleBackColor = True
        Me.btnL1.UseWaitCursor = True
        '
        'btnCRI
        '
        Me.btnCRI.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCRI.Location = New System.Drawing.Point(4, 0)
        Me.btnCRI.Name = "btnCRI"
        Me.btnCRI.Size = New System.Drawing.Size(41, 23)
        Me.btnCRI.TabIndex = 7
        Me.btnCRI.Text = "CRI"
        Me.btnCRI.UseVisualStyleBackColor = True
        Me.btnCRI.UseWaitCursor = True
        '
        'Button49
        '
        Me.Button49.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button49.Location = New System.Drawing.Point(790, 164)
        Me.Button49.Name = "Button49"
        Me.Button49.Size = New System.Drawing.Size(65, 45)
        Me.Button49.TabIndex = 231
        Me.Button49.Text = "Alarma Tarjeta"
        Me.Button49.UseVisualStyleBackColor = True
        '
        'btnAlarmas
        '
        Me.btnAlarmas.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAlarmas.Location = New System.Drawing.Point(790, 97)
        Me.btnAlarmas.Name = "btnAlarmas"
        Me.btnAlarmas.Size = New System.Drawing.Size(65, 45)
        Me.btnAlarmas.TabIndex = 230
        Me.btnAlarmas.Text = "Alarma ECT"
        Me.btnAlarmas.UseVisualStyleBackColor = True
        '
        'txtAlarmas
        '
        Me.txtAlarmas.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtAlarmas.Location = New System.Drawing.Point(636, 98)
        Me.txtAlarmas.Multiline = True
        Me.txtAlarmas.Name = "txtAlarmas"
        Me.txtAlarmas.Size = New System.Drawing.Size(142, 171)
        Me.txtAlarmas.TabIndex = 229
        Me.txtAlarmas.UseWaitCursor = True
        '
        'Button47
        '
        Me.Button47.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button47.Location = New System.Drawing.Point(707, 8)
        Me.Button47.Name = "Button47"
        Me.Button47.Size = New System.Drawing.Size(65, 45)
        Me.Button47.TabIndex = 215
        Me.Button47.Text = "D"
        Me.Button47.UseVisualStyleBackColor = True
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(636, 60)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(219, 22)
        Me.TextBox3.TabIndex = 214
        '
        'Button48
        '
        Me.Button48.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button48.Location = New System.Drawing.Point(636, 8)
        Me.Button48.Name = "Button48"
        Me.Button48.Size = New System.Drawing.Size(65, 46)
        Me.Button48.TabIndex = 213
        Me.Button48.Text = "C"
        Me.Button48.UseVisualStyleBackColor = True
        '
        'PanelTest
        '
        Me.PanelTest.Controls.Add(Me.Button1)
        Me.PanelTest.Controls.Add(Me.Button50)
        Me.PanelTest.Controls.Add(Me.Button46)
        Me.PanelTest.Controls.Add(Me.Button45)
        Me.PanelTest.Controls.Add(Me.Button20)
        Me.PanelTest.Controls.Add(Me.Button43)
        Me.PanelTest.Controls.Add(Me.Button42)
        Me.PanelTest.Controls.Add(Me.Button41)
        Me.PanelTest.Controls.Add(Me.Button40)
        Me.PanelTest.Controls.Add(Me.Button39)
        Me.PanelTest.Controls.Add(Me.Button38)
        Me.PanelTest.Controls.Add(Me.Button37)
        Me.PanelTest.Controls.Add(Me.PS)
        Me.PanelTest.Controls.Add(Me.Button36)
        Me.PanelTest.Controls.Add(Me.Button35)
        Me.PanelTest.Controls.Add(Me.Button34)
        Me.PanelTest.Controls.Add(Me.Button33)
        Me.PanelTest.Controls.Add(Me.Button32)
        Me.PanelTest.Controls.Add(Me.Button30)
        Me.PanelTest.Controls.Add(Me.Button44)
        Me.PanelTest.Controls.Add(Me.TextBox2)
        Me.PanelTest.Controls.Add(Me.cboClase)
        Me.PanelTest.Controls.Add(Me.cboTipoClase)
        Me.PanelTest.Location = New System.Drawing.Point(276, 6)
        Me.PanelTest.Name = "PanelTest"
        Me.PanelTest.Size = New System.Drawing.Size(344, 263)
        Me.PanelTest.TabIndex = 212
        Me.PanelTest.UseWaitCursor = True
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(278, 16)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(52, 30)
        Me.Button1.TabIndex = 230
        Me.Button1.Text = "S1"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.UseWaitCursor = True
        '
        'Button50
        '
        Me.Button50.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button50.Location = New System.Drawing.Point(278, 99)
        Me.Button50.Name = "Button50"
        Me.Button50.Size = New System.Drawing.Size(49, 30)
        Me.Button50.TabIndex = 229
        Me.Button50.Text = "ECT"
        Me.Button50.UseVisualStyleBackColor = True
        Me.Button50.UseWaitCursor = True
        '
        'Button46
        '
        Me.Button46.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button46.Location = New System.Drawing.Point(111, 228)
        Me.Button46.Name = "Button46"
        Me.Button46.Size = New System.Drawing.Size(39, 30)
        Me.Button46.TabIndex = 228
        Me.Button46.Text = "TL"
        Me.Button46.UseVisualStyleBackColor = True
        Me.Button46.UseWaitCursor = True
        '
        'Button45
        '
        Me.Button45.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button45.Location = New System.Drawing.Point(58, 195)
        Me.Button45.Name = "Button45"
        Me.Button45.Size = New System.Drawing.Size(49, 30)
        Me.Button45.TabIndex = 227
        Me.Button45.Text = "R"
        Me.Button45.UseVisualStyleBackColor = True
        Me.Button45.UseWaitCursor = True
        '
        'Button20
        '
        Me.Button20.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button20.Location = New System.Drawing.Point(58, 228)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(49, 30)
        Me.Button20.TabIndex = 226
        Me.Button20.Text = "A"
        Me.Button20.UseVisualStyleBackColor = True
        Me.Button20.UseWaitCursor = True
        '
        'Button43
        '
        Me.Button43.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button43.Location = New System.Drawing.Point(7, 228)
        Me.Button43.Name = "Button43"
        Me.Button43.Size = New System.Drawing.Size(49, 30)
        Me.Button43.TabIndex = 225
        Me.Button43.Text = "BAR"
        Me.Button43.UseVisualStyleBackColor = True
        Me.Button43.UseWaitCursor = True
        '
        'Button42
        '
        Me.Button42.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button42.Location = New System.Drawing.Point(153, 216)
        Me.Button42.Name = "Button42"
        Me.Button42.Size = New System.Drawing.Size(49, 30)
        Me.Button42.TabIndex = 224
        Me.Button42.Text = "E1"
        Me.Button42.UseVisualStyleBackColor = True
        Me.Button42.UseWaitCursor = True
        '
        'Button41
        '
        Me.Button41.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button41.Location = New System.Drawing.Point(204, 187)
        Me.Button41.Name = "Button41"
        Me.Button41.Size = New System.Drawing.Size(50, 23)
        Me.Button41.TabIndex = 223
        Me.Button41.Text = "CRF"
        Me.Button41.UseVisualStyleBackColor = True
        Me.Button41.UseWaitCursor = True
        '
        'Button40
        '
        Me.Button40.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button40.Location = New System.Drawing.Point(204, 122)
        Me.Button40.Name = "Button40"
        Me.Button40.Size = New System.Drawing.Size(41, 30)
        Me.Button40.TabIndex = 222
        Me.Button40.Text = "LC0"
        Me.Button40.UseVisualStyleBackColor = True
        Me.Button40.UseWaitCursor = True
        '
        'Button39
        '
        Me.Button39.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button39.Location = New System.Drawing.Point(204, 86)
        Me.Button39.Name = "Button39"
        Me.Button39.Size = New System.Drawing.Size(41, 30)
        Me.Button39.TabIndex = 221
        Me.Button39.Text = "LC1"
        Me.Button39.UseVisualStyleBackColor = True
        Me.Button39.UseWaitCursor = True
        '
        'Button38
        '
        Me.Button38.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button38.Location = New System.Drawing.Point(204, 50)
        Me.Button38.Name = "Button38"
        Me.Button38.Size = New System.Drawing.Size(41, 30)
        Me.Button38.TabIndex = 220
        Me.Button38.Text = "LS0"
        Me.Button38.UseVisualStyleBackColor = True
        Me.Button38.UseWaitCursor = True
        '
        'Button37
        '
        Me.Button37.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button37.Location = New System.Drawing.Point(204, 17)
        Me.Button37.Name = "Button37"
        Me.Button37.Size = New System.Drawing.Size(52, 30)
        Me.Button37.TabIndex = 219
        Me.Button37.Text = "LS1"
        Me.Button37.UseVisualStyleBackColor = True
        Me.Button37.UseWaitCursor = True
        '
        'PS
        '
        Me.PS.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PS.Location = New System.Drawing.Point(152, 70)
        Me.PS.Name = "PS"
        Me.PS.Size = New System.Drawing.Size(51, 30)
        Me.PS.TabIndex = 218
        Me.PS.Text = "TAR"
        Me.PS.UseVisualStyleBackColor = True
        Me.PS.UseWaitCursor = True
        '
        'Button36
        '
        Me.Button36.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button36.Location = New System.Drawing.Point(206, 216)
        Me.Button36.Name = "Button36"
        Me.Button36.Size = New System.Drawing.Size(50, 30)
        Me.Button36.TabIndex = 9
        Me.Button36.Text = "QR"
        Me.Button36.UseVisualStyleBackColor = True
        Me.Button36.UseWaitCursor = True
        '
        'Button35
        '
        Me.Button35.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button35.Location = New System.Drawing.Point(95, 159)
        Me.Button35.Name = "Button35"
        Me.Button35.Size = New System.Drawing.Size(37, 30)
        Me.Button35.TabIndex = 8
        Me.Button35.Text = "X"
        Me.Button35.UseVisualStyleBackColor = True
        Me.Button35.UseWaitCursor = True
        '
        'Button34
        '
        Me.Button34.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button34.Location = New System.Drawing.Point(153, 134)
        Me.Button34.Name = "Button34"
        Me.Button34.Size = New System.Drawing.Size(50, 23)
        Me.Button34.TabIndex = 7
        Me.Button34.Text = "LEC"
        Me.Button34.UseVisualStyleBackColor = True
        Me.Button34.UseWaitCursor = True
        '
        'Button33
        '
        Me.Button33.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button33.Location = New System.Drawing.Point(204, 158)
        Me.Button33.Name = "Button33"
        Me.Button33.Size = New System.Drawing.Size(41, 23)
        Me.Button33.TabIndex = 6
        Me.Button33.Text = "CRI"
        Me.Button33.UseVisualStyleBackColor = True
        Me.Button33.UseWaitCursor = True
        '
        'Button32
        '
        Me.Button32.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button32.Location = New System.Drawing.Point(278, 52)
        Me.Button32.Name = "Button32"
        Me.Button32.Size = New System.Drawing.Size(49, 30)
        Me.Button32.TabIndex = 5
        Me.Button32.Text = "EAP"
        Me.Button32.UseVisualStyleBackColor = True
        Me.Button32.UseWaitCursor = True
        '
        'Button30
        '
        Me.Button30.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button30.Location = New System.Drawing.Point(9, 139)
        Me.Button30.Name = "Button30"
        Me.Button30.Size = New System.Drawing.Size(46, 30)
        Me.Button30.TabIndex = 4
        Me.Button30.Text = "PRN"
        Me.Button30.UseVisualStyleBackColor = True
        Me.Button30.UseWaitCursor = True
        '
        'Button44
        '
        Me.Button44.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button44.Location = New System.Drawing.Point(7, 193)
        Me.Button44.Name = "Button44"
        Me.Button44.Size = New System.Drawing.Size(50, 30)
        Me.Button44.TabIndex = 3
        Me.Button44.Text = "simula"
        Me.Button44.UseVisualStyleBackColor = True
        Me.Button44.UseWaitCursor = True
        '
        'TextBox2
        '
        Me.TextBox2.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TextBox2.Location = New System.Drawing.Point(8, 107)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(142, 22)
        Me.TextBox2.TabIndex = 2
        Me.TextBox2.UseWaitCursor = True
        '
        'cboClase
        '
        Me.cboClase.FormattingEnabled = True
        Me.cboClase.Location = New System.Drawing.Point(8, 68)
        Me.cboClase.Name = "cboClase"
        Me.cboClase.Size = New System.Drawing.Size(142, 24)
        Me.cboClase.TabIndex = 1
        Me.cboClase.UseWaitCursor = True
        '
        'cboTipoClase
        '
        Me.cboTipoClase.FormattingEnabled = True
        Me.cboTipoClase.Items.AddRange(New Object() {"NA", "PRE", "POS"})
        Me.cboTipoClase.Location = New System.Drawing.Point(8, 18)
        Me.cboTipoClase.Name = "cboTipoClase"
        Me.cboTipoClase.Size = New System.Drawing.Size(142, 24)
        Me.cboTipoClase.TabIndex = 0
        Me.cboTipoClase.UseWaitCursor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Button31)
        Me.Panel1.Controls.Add(Me.Button29)
        Me.Panel1.Controls.Add(Me.Button28)
        Me.Panel1.Controls.Add(Me.Button27)
        Me.Panel1.Controls.Add(Me.Button26)
        Me.Panel1.Controls.Add(Me.Button25)
        Me.Panel1.Controls.Add(Me.Button24)
        Me.Panel1.Controls.Add(Me.Button23)
        Me.Panel1.Controls.Add(Me.Button22)
        Me.Panel1.Controls.Add(Me.Button21)
        Me.Panel1.Controls.Add(Me.Button18)
        Me.Panel1.Controls.Add(Me.Button17)
        Me.Panel1.Controls.Add(Me.Button16)
        Me.Panel1.Controls.Add(Me.Button15)
        Me.Panel1.Controls.Add(Me.Button14)
        Me.Panel1.Controls.Add(Me.Button13)
        Me.Panel1.Controls.Add(Me.Button12)
        Me.Panel1.Controls.Add(Me.Button11)
        Me.Panel1.Controls.Add(Me.Button9)
        Me.Panel1.Controls.Add(Me.Button8)
        Me.Panel1.Controls.Add(Me.Button7)
        Me.Panel1.Controls.Add(Me.Button6)
        Me.Panel1.Controls.Add(Me.Button5)
        Me.Panel1.Controls.Add(Me.Button4)
        Me.Panel1.Controls.Add(Me.Button10)
        Me.Panel1.Controls.Add(Me.Button19)
        Me.Panel1.Location = New System.Drawing.Point(8, 6)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(253, 263)
        Me.Panel1.TabIndex = 211
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Red
        Me.Label4.Location = New System.Drawing.Point(207, 13)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(46, 17)
        Me.Label4.TabIndex = 146
        Me.Label4.Text = "admin"
        '
        'Button31
        '
        Me.Button31.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button31.Location = New System.Drawing.Point(159, 7)
        Me.Button31.Name = "Button31"
        Me.Button31.Size = New System.Drawing.Size(40, 33)
        Me.Button31.TabIndex = 26
        Me.Button31.Text = "stop"
        Me.Button31.UseVisualStyleBackColor = True
        '
        'Button29
        '
        Me.Button29.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button29.Location = New System.Drawing.Point(135, 178)
        Me.Button29.Name = "Button29"
        Me.Button29.Size = New System.Drawing.Size(37, 34)
        Me.Button29.TabIndex = 25
        Me.Button29.Text = "00"
        Me.Button29.UseVisualStyleBackColor = True
        '
        'Button28
        '
        Me.Button28.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button28.Location = New System.Drawing.Point(135, 139)
        Me.Button28.Name = "Button28"
        Me.Button28.Size = New System.Drawing.Size(37, 33)
        Me.Button28.TabIndex = 24
        Me.Button28.Text = "08"
        Me.Button28.UseVisualStyleBackColor = True
        '
        'Button27
        '
        Me.Button27.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button27.Location = New System.Drawing.Point(7, 55)
        Me.Button27.Name = "Button27"
        Me.Button27.Size = New System.Drawing.Size(40, 34)
        Me.Button27.TabIndex = 23
        Me.Button27.Text = "Aut"
        Me.Button27.UseVisualStyleBackColor = True
        '
        'Button26
        '
        Me.Button26.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button26.Location = New System.Drawing.Point(49, 56)
        Me.Button26.Name = "Button26"
        Me.Button26.Size = New System.Drawing.Size(40, 34)
        Me.Button26.TabIndex = 22
        Me.Button26.Text = "man"
        Me.Button26.UseVisualStyleBackColor = True
        '
        'Button25
        '
        Me.Button25.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button25.Location = New System.Drawing.Point(109, 7)
        Me.Button25.Name = "Button25"
        Me.Button25.Size = New System.Drawing.Size(44, 34)
        Me.Button25.TabIndex = 21
        Me.Button25.Text = "P1"
        Me.Button25.UseVisualStyleBackColor = True
        '
        'Button24
        '
        Me.Button24.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button24.Location = New System.Drawing.Point(10, 208)
        Me.Button24.Name = "Button24"
        Me.Button24.Size = New System.Drawing.Size(40, 34)
        Me.Button24.TabIndex = 20
        Me.Button24.Text = "RSP"
        Me.Button24.UseVisualStyleBackColor = True
        '
        'Button23
        '
        Me.Button23.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button23.Location = New System.Drawing.Point(52, 170)
        Me.Button23.Name = "Button23"
        Me.Button23.Size = New System.Drawing.Size(37, 34)
        Me.Button23.TabIndex = 19
        Me.Button23.Text = "rpa"
        Me.Button23.UseVisualStyleBackColor = True
        '
        'Button22
        '
        Me.Button22.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button22.Location = New System.Drawing.Point(8, 169)
        Me.Button22.Name = "Button22"
        Me.Button22.Size = New System.Drawing.Size(40, 34)
        Me.Button22.TabIndex = 18
        Me.Button22.Text = "VS"
        Me.Button22.UseVisualStyleBackColor = True
        '
        'Button21
        '
        Me.Button21.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button21.Location = New System.Drawing.Point(52, 130)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(37, 34)
        Me.Button21.TabIndex = 17
        Me.Button21.Text = "TE"
        Me.Button21.UseVisualStyleBackColor = True
        '
        'Button18
        '
        Me.Button18.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button18.Location = New System.Drawing.Point(8, 128)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(40, 34)
        Me.Button18.TabIndex = 16
        Me.Button18.Text = "sp"
        Me.Button18.UseVisualStyleBackColor = True
        '
        'Button17
        '
        Me.Button17.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button17.Location = New System.Drawing.Point(52, 94)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(37, 34)
        Me.Button17.TabIndex = 15
        Me.Button17.Text = "IAV"
        Me.Button17.UseVisualStyleBackColor = True
        '
        'Button16
        '
        Me.Button16.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button16.Location = New System.Drawing.Point(8, 92)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(40, 34)
        Me.Button16.TabIndex = 14
        Me.Button16.Text = "Rec"
        Me.Button16.UseVisualStyleBackColor = True
        '
        'Button15
        '
        Me.Button15.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button15.Location = New System.Drawing.Point(9, 7)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(44, 34)
        Me.Button15.TabIndex = 13
        Me.Button15.Text = "Bus"
        Me.Button15.UseVisualStyleBackColor = True
        '
        'Button14
        '
        Me.Button14.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button14.Location = New System.Drawing.Point(49, 209)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(37, 34)
        Me.Button14.TabIndex = 12
        Me.Button14.Text = "-"
        Me.Button14.UseVisualStyleBackColor = True
        '
        'Button13
        '
        Me.Button13.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button13.Location = New System.Drawing.Point(59, 7)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(44, 34)
        Me.Button13.TabIndex = 11
        Me.Button13.Text = "in"
        Me.Button13.UseVisualStyleBackColor = True
        '
        'Button12
        '
        Me.Button12.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button12.Location = New System.Drawing.Point(96, 178)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(37, 34)
        Me.Button12.TabIndex = 10
        Me.Button12.Text = "cl"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button11.Location = New System.Drawing.Point(170, 177)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(40, 34)
        Me.Button11.TabIndex = 9
        Me.Button11.Text = "en"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button9.Location = New System.Drawing.Point(96, 139)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(37, 33)
        Me.Button9.TabIndex = 7
        Me.Button9.Text = "07"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button8.Location = New System.Drawing.Point(95, 56)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(37, 34)
        Me.Button8.TabIndex = 6
        Me.Button8.Text = "01"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button7.Location = New System.Drawing.Point(133, 56)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(37, 34)
        Me.Button7.TabIndex = 5
        Me.Button7.Text = "02"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button6.Location = New System.Drawing.Point(170, 57)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(40, 34)
        Me.Button6.TabIndex = 4
        Me.Button6.Text = "03"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button5.Location = New System.Drawing.Point(95, 98)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(37, 34)
        Me.Button5.TabIndex = 3
        Me.Button5.Text = "04"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.Location = New System.Drawing.Point(133, 99)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(37, 31)
        Me.Button4.TabIndex = 2
        Me.Button4.Text = "05"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button10.Location = New System.Drawing.Point(170, 99)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(40, 31)
        Me.Button10.TabIndex = 1
        Me.Button10.Text = "06"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Button19
        '
        Me.Button19.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button19.Location = New System.Drawing.Point(170, 139)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(40, 34)
        Me.Button19.TabIndex = 0
        Me.Button19.Text = "09"
        Me.Button19.UseVisualStyleBackColor = True
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.btnCerrar)
        Me.TabPage4.Controls.Add(Me.Button56)
        Me.TabPage4.Controls.Add(Me.Button55)
        Me.TabPage4.Controls.Add(Me.Button54)
        Me.TabPage4.Controls.Add(Me.Button53)
        Me.TabPage4.Controls.Add(Me.Button52)
        Me.TabPage4.Controls.Add(Me.Button51)
        Me.TabPage4.Controls.Add(Me.txtEstatusTransacciones2)
        Me.TabPage4.Controls.Add(Me.TextBox6)
        Me.TabPage4.Controls.Add(Me.TextBox5)
        Me.TabPage4.Controls.Add(Me.txtResultado)
        Me.TabPage4.Controls.Add(Me.TextBox4)
        Me.TabPage4.Controls.Add(Me.txtTexto)
        Me.TabPage4.Location = New System.Drawing.Point(4, 25)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(1314, 560)
        Me.TabPage4.TabIndex = 4
        Me.TabPage4.Text = "Log"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'btnCerrar
        '
        Me.btnCerrar.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCerrar.Location = New System.Drawing.Point(1154, -25)
        Me.btnCerrar.Name = "btnCerrar"
        Me.btnCerrar.Size = New System.Drawing.Size(177, 51)
        Me.btnCerrar.TabIndex = 1
        Me.btnCerrar.Text = "Cerrar"
        Me.btnCerrar.UseVisualStyleBackColor = True
        Me.btnCerrar.Visible = False
        '
        'Button56
        '
        Me.Button56.Location = New System.Drawing.Point(1098, 3)
        Me.Button56.Name = "Button56"
        Me.Button56.Size = New System.Drawing.Size(75, 23)
        Me.Button56.TabIndex = 232
        Me.Button56.Text = "X"
        Me.Button56.UseVisualStyleBackColor = True
        '
        'Button55
        '
        Me.Button55.Location = New System.Drawing.Point(902, 6)
        Me.Button55.Name = "Button55"
        Me.Button55.Size = New System.Drawing.Size(75, 23)
        Me.Button55.TabIndex = 231
        Me.Button55.Text = "X"
        Me.Button55.UseVisualStyleBackColor = True
        '
        'Button54
        '
        Me.Button54.Location = New System.Drawing.Point(696, 3)
        Me.Button54.Name = "Button54"
        Me.Button54.Size = New System.Drawing.Size(75, 23)
        Me.Button54.TabIndex = 230
        Me.Button54.Text = "X"
        Me.Button54.UseVisualStyleBackColor = True
        '
        'Button53
        '
        Me.Button53.Location = New System.Drawing.Point(493, 6)
        Me.Button53.Name = "Button53"
        Me.Button53.Size = New System.Drawing.Size(75, 23)
        Me.Button53.TabIndex = 229
        Me.Button53.Text = "X"
        Me.Button53.UseVisualStyleBackColor = True
        '
        'Button52
        '
        Me.Button52.Location = New System.Drawing.Point(247, 6)
        Me.Button52.Name = "Button52"
        Me.Button52.Size = New System.Drawing.Size(75, 23)
        Me.Button52.TabIndex = 228
        Me.Button52.Text = "X"
        Me.Button52.UseVisualStyleBackColor = True
        '
        'Button51
        '
        Me.Button51.Location = New System.Drawing.Point(8, 6)
        Me.Button51.Name = "Button51"
        Me.Button51.Size = New System.Drawing.Size(75, 23)
        Me.Button51.TabIndex = 227
        Me.Button51.Text = "X"
        Me.Button51.UseVisualStyleBackColor = True
        '
        'txtEstatusTransacciones2
        '
        Me.txtEstatusTransacciones2.BackColor = System.Drawing.Color.Black
        Me.txtEstatusTransacciones2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEstatusTransacciones2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEstatusTransacciones2.ForeColor = System.Drawing.Color.Gold
        Me.txtEstatusTransacciones2.Location = New System.Drawing.Point(1108, 32)
        Me.txtEstatusTransacciones2.Multiline = True
        Me.txtEstatusTransacciones2.Name = "txtEstatusTransacciones2"
        Me.txtEstatusTransacciones2.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtEstatusTransacciones2.Size = New System.Drawing.Size(200, 515)
        Me.txtEstatusTransacciones2.TabIndex = 226
        '
        'TextBox6
        '
        Me.TextBox6.BackColor = System.Drawing.Color.Black
        Me.TextBox6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox6.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox6.ForeColor = System.Drawing.Color.Gold
        Me.TextBox6.Location = New System.Drawing.Point(902, 32)
        Me.TextBox6.Multiline = True
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBox6.Size = New System.Drawing.Size(200, 515)
        Me.TextBox6.TabIndex = 225
        '
        'TextBox5
        '
        Me.TextBox5.BackColor = System.Drawing.Color.Black
        Me.TextBox5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox5.ForeColor = System.Drawing.Color.Gold
        Me.TextBox5.Location = New System.Drawing.Point(696, 26)
        Me.TextBox5.Multiline = True
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBox5.Size = New System.Drawing.Size(200, 515)
        Me.TextBox5.TabIndex = 224
        '
        'txtResultado
        '
        Me.txtResultado.BackColor = System.Drawing.Color.Black
        Me.txtResultado.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtResultado.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtResultado.ForeColor = System.Drawing.Color.Gold
        Me.txtResultado.Location = New System.Drawing.Point(493, 32)
        Me.txtResultado.Multiline = True
        Me.txtResultado.Name = "txtResultado"
        Me.txtResultado.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtResultado.Size = New System.Drawing.Size(197, 515)
        Me.txtResultado.TabIndex = 223
        '
        'TextBox4
        '
        Me.TextBox4.BackColor = System.Drawing.Color.Black
        Me.TextBox4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox4.ForeColor = System.Drawing.Color.Gold
        Me.TextBox4.Location = New System.Drawing.Point(247, 32)
        Me.TextBox4.Multiline = True
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBox4.Size = New System.Drawing.Size(240, 512)
        Me.TextBox4.TabIndex = 222
        '
        'txtTexto
        '
        Me.txtTexto.BackColor = System.Drawing.Color.Black
        Me.txtTexto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTexto.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTexto.ForeColor = System.Drawing.Color.Gold
        Me.txtTexto.Location = New System.Drawing.Point(6, 31)
        Me.txtTexto.Multiline = True
        Me.txtTexto.Name = "txtTexto"
        Me.txtTexto.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtTexto.Size = New System.Drawing.Size(238, 512)
        Me.txtTexto.TabIndex = 218
        '
        'TabTitulacion
        '
        Me.TabTitulacion.Controls.Add(Me.btnRefresh)
        Me.TabTitulacion.Controls.Add(Me.btnWeb)
        Me.TabTitulacion.Controls.Add(Me.Label1)
        Me.TabTitulacion.Controls.Add(Me.txtURL)
        Me.TabTitulacion.Controls.Add(Me.WebBrowser1)
        Me.TabTitulacion.Location = New System.Drawing.Point(4, 25)
        Me.TabTitulacion.Name = "TabTitulacion"
        Me.TabTitulacion.Size = New System.Drawing.Size(1314, 560)
        Me.TabTitulacion.TabIndex = 5
        Me.TabTitulacion.Text = "Titulacion"
        Me.TabTitulacion.UseVisualStyleBackColor = True
        '
        'btnRefresh
        '
        Me.btnRefresh.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRefresh.Location = New System.Drawing.Point(926, 4)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(112, 44)
        Me.btnRefresh.TabIndex = 4
        Me.btnRefresh.Text = "Refresh"
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'btnWeb
        '
        Me.btnWeb.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnWeb.Location = New System.Drawing.Point(800, 4)
        Me.btnWeb.Name = "btnWeb"
        Me.btnWeb.Size = New System.Drawing.Size(103, 44)
        Me.btnWeb.TabIndex = 3
        Me.btnWeb.Text = "Buscar"
        Me.btnWeb.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 17)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "URL:"
        '
        'txtURL
        '
        Me.txtURL.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtURL.Location = New System.Drawing.Point(55, 7)
        Me.txtURL.Multiline = True
        Me.txtURL.Name = "txtURL"
        Me.txtURL.Size = New System.Drawing.Size(723, 41)
        Me.txtURL.TabIndex = 1
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Location = New System.Drawing.Point(8, 71)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(1303, 390)
        Me.WebBrowser1.TabIndex = 0
        '
        'TabFoto
        '
        Me.TabFoto.Controls.Add(Me.txtCamara)
        Me.TabFoto.Controls.Add(Me.btnCargarCamaras)
        Me.TabFoto.Controls.Add(Me.BuscarFoto)
        Me.TabFoto.Controls.Add(Me.PictureFoto)
        Me.TabFoto.Location = New System.Drawing.Point(4, 25)
        Me.TabFoto.Name = "TabFoto"
        Me.TabFoto.Padding = New System.Windows.Forms.Padding(3)
        Me.TabFoto.Size = New System.Drawing.Size(1314, 560)
        Me.TabFoto.TabIndex = 6
        Me.TabFoto.Text = "TabFoto"
        Me.TabFoto.UseVisualStyleBackColor = True
        '
        'BuscarFoto
        '
        Me.BuscarFoto.Location = New System.Drawing.Point(22, 6)
        Me.BuscarFoto.Name = "BuscarFoto"
        Me.BuscarFoto.Size = New System.Drawing.Size(95, 37)
        Me.BuscarFoto.TabIndex = 1
        Me.BuscarFoto.Text = "Foto"
        Me.BuscarFoto.UseVisualStyleBackColor = True
        '
        'PictureFoto
        '
        Me.PictureFoto.Location = New System.Drawing.Point(22, 49)
        Me.PictureFoto.Name = "PictureFoto"
        Me.PictureFoto.Size = New System.Drawing.Size(365, 345)
        Me.PictureFoto.TabIndex = 0
        Me.PictureFoto.TabStop = False
        '
        'tmrLectura
        '
        Me.tmrLectura.Interval = 1000
        '
        'btnCargarCamaras
        '
        Me.btnCargarCamaras.Location = New System.Drawing.Point(384, 10)
        Me.btnCargarCamaras.Name = "btnCargarCamaras"
        Me.btnCargarCamaras.Size = New System.Drawing.Size(156, 28)
        Me.btnCargarCamaras.TabIndex = 2
        Me.btnCargarCamaras.Text = "Buscar Camaras"
        Me.btnCargarCamaras.UseVisualStyleBackColor = True
        '
        'txtCamara
        '
        Me.txtCamara.Location = New System.Drawing.Point(393, 49)
        Me.txtCamara.Multiline = True
        Me.txtCamara.Name = "txtCamara"
        Me.txtCamara.Size = New System.Drawing.Size(172, 345)
        Me.txtCamara.TabIndex = 3
        '
        'frmPruebas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1335, 606)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmPruebas"
        Me.Opacity = 0.9R
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmPruebas"
        Me.TabControl1.ResumeLayout(False)
        Me.TabLector.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.PanelTest.ResumeLayout(False)
        Me.PanelTest.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabTitulacion.ResumeLayout(False)
        Me.TabTitulacion.PerformLayout()
        Me.TabFoto.ResumeLayout(False)
        Me.TabFoto.PerformLayout()
        CType(Me.PictureFoto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabLector As System.Windows.Forms.TabPage
    Friend WithEvents btnReconectar As System.Windows.Forms.Button
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As Label
    Friend WithEvents Button31 As Button
    Friend WithEvents Button29 As Button
    Friend WithEvents Button28 As Button
    Friend WithEvents Button27 As Button
    Friend WithEvents Button26 As Button
    Friend WithEvents Button25 As Button
    Friend WithEvents Button24 As Button
    Friend WithEvents Button23 As Button
    Friend WithEvents Button22 As Button
    Friend WithEvents Button21 As Button
    Friend WithEvents Button18 As Button
    Friend WithEvents Button17 As Button
    Friend WithEvents Button16 As Button
    Friend WithEvents Button15 As Button
    Friend WithEvents Button14 As Button
    Friend WithEvents Button13 As Button
    Friend WithEvents Button12 As Button
    Friend WithEvents Button11 As Button
    Friend WithEvents Button9 As Button
    Friend WithEvents Button8 As Button
    Friend WithEvents Button7 As Button
    Friend WithEvents Button6 As Button
    Friend WithEvents Button5 As Button
    Friend WithEvents Button4 As Button
    Friend WithEvents Button10 As Button
    Friend WithEvents Button19 As Button
    Friend WithEvents PanelTest As Panel
    Friend WithEvents Button46 As Button
    Friend WithEvents Button45 As Button
    Friend WithEvents Button20 As Button
    Friend WithEvents Button43 As Button
    Friend WithEvents Button42 As Button
    Friend WithEvents Button41 As Button
    Friend WithEvents Button40 As Button
    Friend WithEvents Button39 As Button
    Friend WithEvents Button38 As Button
    Friend WithEvents Button37 As Button
    Friend WithEvents PS As Button
    Friend WithEvents Button36 As Button
    Friend WithEvents Button35 As Button
    Friend WithEvents Button34 As Button
    Friend WithEvents Button33 As Button
    Friend WithEvents Button32 As Button
    Friend WithEvents Button30 As Button
    Friend WithEvents Button44 As Button
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents cboClase As ComboBox
    Friend WithEvents cboTipoClase As ComboBox
    Friend WithEvents Button47 As Button
    Friend WithEvents TextBox3 As TextBox
    Friend WithEvents Button48 As Button
    Friend WithEvents TabPage4 As TabPage
    Friend WithEvents txtTexto As TextBox
    Friend WithEvents TextBox4 As TextBox
    Friend WithEvents txtResultado As TextBox
    Friend WithEvents TextBox5 As TextBox
    Friend WithEvents TextBox6 As TextBox
    Friend WithEvents tmrLectura As Timer
    Friend WithEvents txtEstatusTransacciones2 As TextBox
    Friend WithEvents Button49 As Button
    Friend WithEvents btnAlarmas As Button
    Friend WithEvents txtAlarmas As TextBox
    Friend WithEvents Button50 As Button
    Friend WithEvents btnCerrar As Button
    Friend WithEvents Panel2 As Panel
    Friend WithEvents btnCRF As Button
    Friend WithEvents btnL1 As Button
    Friend WithEvents btnCRI As Button
    Friend WithEvents btnL4 As Button
    Friend WithEvents btnL3 As Button
    Friend WithEvents btnL2 As Button
    Friend WithEvents txt1 As TextBox
    Friend WithEvents txt4 As TextBox
    Friend WithEvents txt3 As TextBox
    Friend WithEvents txt2 As TextBox
    Friend WithEvents T As Button
    Friend WithEvents btnT5 As Button
    Friend WithEvents btnT9 As Button
    Friend WithEvents btnT1 As Button
    Friend WithEvents Button56 As Button
    Friend WithEvents Button55 As Button
    Friend WithEvents Button54 As Button
    Friend WithEvents Button53 As Button
    Friend WithEvents Button52 As Button
    Friend WithEvents Button51 As Button
    Friend WithEvents btnT2 As Button
    Friend WithEvents txt5 As TextBox
    Friend WithEvents btnL5 As Button
    Friend WithEvents Button1 As Button
    Friend WithEvents TabTitulacion As TabPage
    Friend WithEvents btnWeb As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents txtURL As TextBox
    Friend WithEvents WebBrowser1 As WebBrowser
    Friend WithEvents btnRefresh As Button
    Friend WithEvents TabFoto As TabPage
    Friend WithEvents BuscarFoto As Button
    Friend WithEvents PictureFoto As PictureBox
    Friend WithEvents btnCargarCamaras As Button
    Friend WithEvents txtCamara As TextBox
End Class
