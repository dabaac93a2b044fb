<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmManual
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
        Me.T01M = New System.Windows.Forms.PictureBox()
        Me.T01A = New System.Windows.Forms.PictureBox()
        Me.T02B = New System.Windows.Forms.PictureBox()
        Me.T03B = New System.Windows.Forms.PictureBox()
        Me.T04B = New System.Windows.Forms.PictureBox()
        Me.T06C = New System.Windows.Forms.PictureBox()
        Me.T05C = New System.Windows.Forms.PictureBox()
        Me.T04C = New System.Windows.Forms.PictureBox()
        Me.T03C = New System.Windows.Forms.PictureBox()
        Me.T02C = New System.Windows.Forms.PictureBox()
        Me.T07C = New System.Windows.Forms.PictureBox()
        Me.T08C = New System.Windows.Forms.PictureBox()
        Me.T09C = New System.Windows.Forms.PictureBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.T01L06A = New System.Windows.Forms.PictureBox()
        Me.T01L05A = New System.Windows.Forms.PictureBox()
        Me.T01L04A = New System.Windows.Forms.PictureBox()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.T09P02C = New System.Windows.Forms.PictureBox()
        Me.T09P01C = New System.Windows.Forms.PictureBox()
        Me.T01L03A = New System.Windows.Forms.PictureBox()
        Me.T01L02A = New System.Windows.Forms.PictureBox()
        Me.T01L01A = New System.Windows.Forms.PictureBox()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.PanelEludido = New System.Windows.Forms.Panel()
        Me.txtMsj = New System.Windows.Forms.TextBox()
        Me.lblEstatus = New System.Windows.Forms.Label()
        Me.T09P09C = New System.Windows.Forms.PictureBox()
        Me.T09P16C = New System.Windows.Forms.PictureBox()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.T09P11C = New System.Windows.Forms.PictureBox()
        Me.T09P15C = New System.Windows.Forms.PictureBox()
        Me.T09P14C = New System.Windows.Forms.PictureBox()
        Me.T09P10C = New System.Windows.Forms.PictureBox()
        Me.T09P13C = New System.Windows.Forms.PictureBox()
        Me.T09P12C = New System.Windows.Forms.PictureBox()
        Me.T09P03C = New System.Windows.Forms.PictureBox()
        Me.T09P04C = New System.Windows.Forms.PictureBox()
        Me.T09P05C = New System.Windows.Forms.PictureBox()
        Me.T09P06C = New System.Windows.Forms.PictureBox()
        Me.T09P07C = New System.Windows.Forms.PictureBox()
        Me.T09P08C = New System.Windows.Forms.PictureBox()
        CType(Me.T01M, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T01A, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T02B, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T03B, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T04B, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T06C, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T05C, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T04C, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T03C, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T02C, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T07C, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T08C, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T09C, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.T01L06A, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T01L05A, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T01L04A, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        CType(Me.T09P02C, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T09P01C, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T01L03A, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T01L02A, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T01L01A, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel6.SuspendLayout()
        Me.PanelEludido.SuspendLayout()
        CType(Me.T09P09C, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T09P16C, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T09P11C, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T09P15C, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T09P14C, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T09P10C, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T09P13C, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T09P12C, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T09P03C, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T09P04C, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T09P05C, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T09P06C, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T09P07C, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T09P08C, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'T01M
        '
        Me.T01M.BackColor = System.Drawing.Color.White
        Me.T01M.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.T01M.Location = New System.Drawing.Point(8, 60)
        Me.T01M.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.T01M.Name = "T01M"
        Me.T01M.Size = New System.Drawing.Size(165, 140)
        Me.T01M.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.T01M.TabIndex = 0
        Me.T01M.TabStop = False
        '
        'T01A
        '
        Me.T01A.BackColor = System.Drawing.Color.White
        Me.T01A.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.T01A.Location = New System.Drawing.Point(177, 60)
        Me.T01A.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.T01A.Name = "T01A"
        Me.T01A.Size = New System.Drawing.Size(165, 140)
        Me.T01A.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.T01A.TabIndex = 1
        Me.T01A.TabStop = False
        '
        'T02B
        '
        Me.T02B.BackColor = System.Drawing.Color.White
        Me.T02B.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.T02B.Location = New System.Drawing.Point(7, 729)
        Me.T02B.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.T02B.Name = "T02B"
        Me.T02B.Size = New System.Drawing.Size(165, 140)
        Me.T02B.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.T02B.TabIndex = 2
        Me.T02B.TabStop = False
        '
        'T03B
        '
        Me.T03B.BackColor = System.Drawing.Color.White
        Me.T03B.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.T03B.Location = New System.Drawing.Point(176, 727)
        Me.T03B.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.T03B.Name = "T03B"
        Me.T03B.Size = New System.Drawing.Size(165, 140)
        Me.T03B.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.T03B.TabIndex = 3
        Me.T03B.TabStop = False
        '
        'T04B
        '
        Me.T04B.BackColor = System.Drawing.Color.White
        Me.T04B.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.T04B.Location = New System.Drawing.Point(344, 727)
        Me.T04B.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.T04B.Name = "T04B"
        Me.T04B.Size = New System.Drawing.Size(165, 140)
        Me.T04B.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.T04B.TabIndex = 4
        Me.T04B.TabStop = False
        '
        'T06C
        '
        Me.T06C.BackColor = System.Drawing.Color.White
        Me.T06C.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.T06C.Location = New System.Drawing.Point(682, 232)
        Me.T06C.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.T06C.Name = "T06C"
        Me.T06C.Size = New System.Drawing.Size(165, 140)
        Me.T06C.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.T06C.TabIndex = 9
        Me.T06C.TabStop = False
        '
        'T05C
        '
        Me.T05C.BackColor = System.Drawing.Color.White
        Me.T05C.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.T05C.Location = New System.Drawing.Point(515, 232)
        Me.T05C.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.T05C.Name = "T05C"
        Me.T05C.Size = New System.Drawing.Size(165, 140)
        Me.T05C.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.T05C.TabIndex = 8
        Me.T05C.TabStop = False
        '
        'T04C
        '
        Me.T04C.BackColor = System.Drawing.Color.White
        Me.T04C.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.T04C.Location = New System.Drawing.Point(344, 232)
        Me.T04C.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.T04C.Name = "T04C"
        Me.T04C.Size = New System.Drawing.Size(165, 140)
        Me.T04C.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.T04C.TabIndex = 7
        Me.T04C.TabStop = False
        '
        'T03C
        '
        Me.T03C.BackColor = System.Drawing.Color.White
        Me.T03C.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.T03C.Location = New System.Drawing.Point(176, 232)
        Me.T03C.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.T03C.Name = "T03C"
        Me.T03C.Size = New System.Drawing.Size(165, 140)
        Me.T03C.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.T03C.TabIndex = 6
        Me.T03C.TabStop = False
        '
        'T02C
        '
        Me.T02C.BackColor = System.Drawing.Color.White
        Me.T02C.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.T02C.Location = New System.Drawing.Point(8, 233)
        Me.T02C.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.T02C.Name = "T02C"
        Me.T02C.Size = New System.Drawing.Size(165, 140)
        Me.T02C.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.T02C.TabIndex = 5
        Me.T02C.TabStop = False
        '
        'T07C
        '
        Me.T07C.BackColor = System.Drawing.Color.White
        Me.T07C.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.T07C.Location = New System.Drawing.Point(849, 232)
        Me.T07C.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.T07C.Name = "T07C"
        Me.T07C.Size = New System.Drawing.Size(165, 140)
        Me.T07C.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.T07C.TabIndex = 10
        Me.T07C.TabStop = False
        '
        'T08C
        '
        Me.T08C.BackColor = System.Drawing.Color.White
        Me.T08C.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.T08C.Location = New System.Drawing.Point(1017, 232)
        Me.T08C.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.T08C.Name = "T08C"
        Me.T08C.Size = New System.Drawing.Size(165, 140)
        Me.T08C.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.T08C.TabIndex = 11
        Me.T08C.TabStop = False
        '
        'T09C
        '
        Me.T09C.BackColor = System.Drawing.Color.White
        Me.T09C.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.T09C.Location = New System.Drawing.Point(1188, 233)
        Me.T09C.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.T09C.Name = "T09C"
        Me.T09C.Size = New System.Drawing.Size(147, 140)
        Me.T09C.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.T09C.TabIndex = 12
        Me.T09C.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Desktop
        Me.Panel1.Controls.Add(Me.T01L06A)
        Me.Panel1.Controls.Add(Me.T01L05A)
        Me.Panel1.Controls.Add(Me.T01L04A)
        Me.Panel1.Controls.Add(Me.Panel5)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.T09P02C)
        Me.Panel1.Controls.Add(Me.T09P01C)
        Me.Panel1.Controls.Add(Me.T01L03A)
        Me.Panel1.Controls.Add(Me.T01L02A)
        Me.Panel1.Controls.Add(Me.T01L01A)
        Me.Panel1.Controls.Add(Me.lblTitulo)
        Me.Panel1.Controls.Add(Me.T02C)
        Me.Panel1.Controls.Add(Me.T02B)
        Me.Panel1.Controls.Add(Me.T01M)
        Me.Panel1.Controls.Add(Me.T01A)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Controls.Add(Me.Panel4)
        Me.Panel1.Controls.Add(Me.Panel6)
        Me.Panel1.Location = New System.Drawing.Point(1, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1344, 879)
        Me.Panel1.TabIndex = 124
        '
        'T01L06A
        '
        Me.T01L06A.BackColor = System.Drawing.Color.White
        Me.T01L06A.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.T01L06A.Location = New System.Drawing.Point(1186, 60)
        Me.T01L06A.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.T01L06A.Name = "T01L06A"
        Me.T01L06A.Size = New System.Drawing.Size(150, 140)
        Me.T01L06A.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.T01L06A.TabIndex = 166
        Me.T01L06A.TabStop = False
        '
        'T01L05A
        '
        Me.T01L05A.BackColor = System.Drawing.Color.White
        Me.T01L05A.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.T01L05A.Location = New System.Drawing.Point(1018, 60)
        Me.T01L05A.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.T01L05A.Name = "T01L05A"
        Me.T01L05A.Size = New System.Drawing.Size(165, 140)
        Me.T01L05A.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.T01L05A.TabIndex = 165
        Me.T01L05A.TabStop = False
        '
        'T01L04A
        '
        Me.T01L04A.BackColor = System.Drawing.Color.White
        Me.T01L04A.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.T01L04A.Location = New System.Drawing.Point(850, 60)
        Me.T01L04A.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.T01L04A.Name = "T01L04A"
        Me.T01L04A.Size = New System.Drawing.Size(165, 140)
        Me.T01L04A.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.T01L04A.TabIndex = 164
        Me.T01L04A.TabStop = False
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.Panel5.Controls.Add(Me.Label1)
        Me.Panel5.Location = New System.Drawing.Point(3, 697)
        Me.Panel5.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(1333, 27)
        Me.Panel5.TabIndex = 154
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(7, 1)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(121, 20)
        Me.Label1.TabIndex = 155
        Me.Label1.Text = "AUTOBUSES"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(1, 34)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(71, 20)
        Me.Label5.TabIndex = 149
        Me.Label5.Text = "AUTOS"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(1, 523)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(300, 20)
        Me.Label4.TabIndex = 148
        Me.Label4.Text = "CARGA CON EJES EXCEDENTES"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(3, 203)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(73, 20)
        Me.Label3.TabIndex = 147
        Me.Label3.Text = "CARGA"
        '
        'T09P02C
        '
        Me.T09P02C.BackColor = System.Drawing.Color.White
        Me.T09P02C.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.T09P02C.Location = New System.Drawing.Point(175, 378)
        Me.T09P02C.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.T09P02C.Name = "T09P02C"
        Me.T09P02C.Size = New System.Drawing.Size(165, 140)
        Me.T09P02C.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.T09P02C.TabIndex = 140
        Me.T09P02C.TabStop = False
        '
        'T09P01C
        '
        Me.T09P01C.BackColor = System.Drawing.Color.White
        Me.T09P01C.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.T09P01C.Location = New System.Drawing.Point(8, 378)
        Me.T09P01C.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.T09P01C.Name = "T09P01C"
        Me.T09P01C.Size = New System.Drawing.Size(165, 140)
        Me.T09P01C.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.T09P01C.TabIndex = 139
        Me.T09P01C.TabStop = False
        '
        'T01L03A
        '
        Me.T01L03A.BackColor = System.Drawing.Color.White
        Me.T01L03A.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.T01L03A.Location = New System.Drawing.Point(683, 60)
        Me.T01L03A.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.T01L03A.Name = "T01L03A"
        Me.T01L03A.Size = New System.Drawing.Size(165, 140)
        Me.T01L03A.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.T01L03A.TabIndex = 138
        Me.T01L03A.TabStop = False
        '
        'T01L02A
        '
        Me.T01L02A.BackColor = System.Drawing.Color.White
        Me.T01L02A.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.T01L02A.Location = New System.Drawing.Point(514, 60)
        Me.T01L02A.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.T01L02A.Name = "T01L02A"
        Me.T01L02A.Size = New System.Drawing.Size(165, 140)
        Me.T01L02A.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.T01L02A.TabIndex = 132
        Me.T01L02A.TabStop = False
        '
        'T01L01A
        '
        Me.T01L01A.BackColor = System.Drawing.Color.White
        Me.T01L01A.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.T01L01A.Location = New System.Drawing.Point(345, 60)
        Me.T01L01A.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.T01L01A.Name = "T01L01A"
        Me.T01L01A.Size = New System.Drawing.Size(165, 140)
        Me.T01L01A.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.T01L01A.TabIndex = 131
        Me.T01L01A.TabStop = False
        '
        'lblTitulo
        '
        Me.lblTitulo.AutoSize = True
        Me.lblTitulo.BackColor = System.Drawing.SystemColors.Desktop
        Me.lblTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblTitulo.Location = New System.Drawing.Point(427, 4)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(186, 24)
        Me.lblTitulo.TabIndex = 0
        Me.lblTitulo.Text = "Seleccionar vehículo"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.Panel2.Location = New System.Drawing.Point(0, 32)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1336, 27)
        Me.Panel2.TabIndex = 151
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.Panel3.ForeColor = System.Drawing.Color.White
        Me.Panel3.Location = New System.Drawing.Point(3, 202)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1333, 27)
        Me.Panel3.TabIndex = 152
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.Panel4.Location = New System.Drawing.Point(0, 521)
        Me.Panel4.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(1336, 27)
        Me.Panel4.TabIndex = 153
        '
        'Panel6
        '
        Me.Panel6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Panel6.BackColor = System.Drawing.SystemColors.Desktop
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel6.Controls.Add(Me.PanelEludido)
        Me.Panel6.Controls.Add(Me.lblEstatus)
        Me.Panel6.Controls.Add(Me.T09P09C)
        Me.Panel6.Controls.Add(Me.T03C)
        Me.Panel6.Controls.Add(Me.T09P16C)
        Me.Panel6.Controls.Add(Me.btnCancelar)
        Me.Panel6.Controls.Add(Me.T09P11C)
        Me.Panel6.Controls.Add(Me.T09P15C)
        Me.Panel6.Controls.Add(Me.T04C)
        Me.Panel6.Controls.Add(Me.T09P14C)
        Me.Panel6.Controls.Add(Me.T09P10C)
        Me.Panel6.Controls.Add(Me.T09P13C)
        Me.Panel6.Controls.Add(Me.T05C)
        Me.Panel6.Controls.Add(Me.T09P12C)
        Me.Panel6.Controls.Add(Me.T06C)
        Me.Panel6.Controls.Add(Me.T07C)
        Me.Panel6.Controls.Add(Me.T08C)
        Me.Panel6.Controls.Add(Me.T09C)
        Me.Panel6.Controls.Add(Me.T04B)
        Me.Panel6.Controls.Add(Me.T03B)
        Me.Panel6.Controls.Add(Me.T09P03C)
        Me.Panel6.Controls.Add(Me.T09P04C)
        Me.Panel6.Controls.Add(Me.T09P05C)
        Me.Panel6.Controls.Add(Me.T09P06C)
        Me.Panel6.Controls.Add(Me.T09P07C)
        Me.Panel6.Controls.Add(Me.T09P08C)
        Me.Panel6.Location = New System.Drawing.Point(0, 0)
        Me.Panel6.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(1341, 878)
        Me.Panel6.TabIndex = 167
        '
        'PanelEludido
        '
        Me.PanelEludido.Controls.Add(Me.txtMsj)
        Me.PanelEludido.Location = New System.Drawing.Point(515, 755)
        Me.PanelEludido.Name = "PanelEludido"
        Me.PanelEludido.Size = New System.Drawing.Size(592, 112)
        Me.PanelEludido.TabIndex = 164
        '
        'txtMsj
        '
        Me.txtMsj.BackColor = System.Drawing.SystemColors.Desktop
        Me.txtMsj.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMsj.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMsj.ForeColor = System.Drawing.Color.Red
        Me.txtMsj.Location = New System.Drawing.Point(15, 3)
        Me.txtMsj.Multiline = True
        Me.txtMsj.Name = "txtMsj"
        Me.txtMsj.Size = New System.Drawing.Size(574, 106)
        Me.txtMsj.TabIndex = 0
        '
        'lblEstatus
        '
        Me.lblEstatus.AutoSize = True
        Me.lblEstatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEstatus.ForeColor = System.Drawing.SystemColors.Desktop
        Me.lblEstatus.Location = New System.Drawing.Point(564, 727)
        Me.lblEstatus.Name = "lblEstatus"
        Me.lblEstatus.Size = New System.Drawing.Size(114, 25)
        Me.lblEstatus.TabIndex = 129
        Me.lblEstatus.Text = "Descripcion"
        '
        'T09P09C
        '
        Me.T09P09C.BackColor = System.Drawing.Color.White
        Me.T09P09C.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.T09P09C.Location = New System.Drawing.Point(8, 551)
        Me.T09P09C.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.T09P09C.Name = "T09P09C"
        Me.T09P09C.Size = New System.Drawing.Size(165, 140)
        Me.T09P09C.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.T09P09C.TabIndex = 161
        Me.T09P09C.TabStop = False
        '
        'T09P16C
        '
        Me.T09P16C.BackColor = System.Drawing.Color.White
        Me.T09P16C.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.T09P16C.Location = New System.Drawing.Point(1188, 552)
        Me.T09P16C.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.T09P16C.Name = "T09P16C"
        Me.T09P16C.Size = New System.Drawing.Size(147, 140)
        Me.T09P16C.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.T09P16C.TabIndex = 160
        Me.T09P16C.TabStop = False
        '
        'btnCancelar
        '
        Me.btnCancelar.BackColor = System.Drawing.Color.Red
        Me.btnCancelar.FlatAppearance.BorderSize = 0
        Me.btnCancelar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancelar.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelar.ForeColor = System.Drawing.Color.White
        Me.btnCancelar.Location = New System.Drawing.Point(1134, 745)
        Me.btnCancelar.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(163, 82)
        Me.btnCancelar.TabIndex = 150
        Me.btnCancelar.Text = "Cancelar"
        Me.btnCancelar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCancelar.UseVisualStyleBackColor = False
        '
        'T09P11C
        '
        Me.T09P11C.BackColor = System.Drawing.Color.White
        Me.T09P11C.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.T09P11C.Location = New System.Drawing.Point(344, 552)
        Me.T09P11C.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.T09P11C.Name = "T09P11C"
        Me.T09P11C.Size = New System.Drawing.Size(165, 140)
        Me.T09P11C.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.T09P11C.TabIndex = 163
        Me.T09P11C.TabStop = False
        '
        'T09P15C
        '
        Me.T09P15C.BackColor = System.Drawing.Color.White
        Me.T09P15C.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.T09P15C.Location = New System.Drawing.Point(1020, 551)
        Me.T09P15C.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.T09P15C.Name = "T09P15C"
        Me.T09P15C.Size = New System.Drawing.Size(165, 140)
        Me.T09P15C.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.T09P15C.TabIndex = 159
        Me.T09P15C.TabStop = False
        '
        'T09P14C
        '
        Me.T09P14C.BackColor = System.Drawing.Color.White
        Me.T09P14C.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.T09P14C.Location = New System.Drawing.Point(849, 551)
        Me.T09P14C.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.T09P14C.Name = "T09P14C"
        Me.T09P14C.Size = New System.Drawing.Size(165, 140)
        Me.T09P14C.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.T09P14C.TabIndex = 158
        Me.T09P14C.TabStop = False
        '
        'T09P10C
        '
        Me.T09P10C.BackColor = System.Drawing.Color.White
        Me.T09P10C.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.T09P10C.Location = New System.Drawing.Point(176, 552)
        Me.T09P10C.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.T09P10C.Name = "T09P10C"
        Me.T09P10C.Size = New System.Drawing.Size(165, 140)
        Me.T09P10C.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.T09P10C.TabIndex = 162
        Me.T09P10C.TabStop = False
        '
        'T09P13C
        '
        Me.T09P13C.BackColor = System.Drawing.Color.White
        Me.T09P13C.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.T09P13C.Location = New System.Drawing.Point(682, 551)
        Me.T09P13C.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.T09P13C.Name = "T09P13C"
        Me.T09P13C.Size = New System.Drawing.Size(165, 140)
        Me.T09P13C.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.T09P13C.TabIndex = 157
        Me.T09P13C.TabStop = False
        '
        'T09P12C
        '
        Me.T09P12C.BackColor = System.Drawing.Color.White
        Me.T09P12C.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.T09P12C.Location = New System.Drawing.Point(515, 551)
        Me.T09P12C.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.T09P12C.Name = "T09P12C"
        Me.T09P12C.Size = New System.Drawing.Size(165, 140)
        Me.T09P12C.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.T09P12C.TabIndex = 156
        Me.T09P12C.TabStop = False
        '
        'T09P03C
        '
        Me.T09P03C.BackColor = System.Drawing.Color.White
        Me.T09P03C.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.T09P03C.Location = New System.Drawing.Point(344, 377)
        Me.T09P03C.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.T09P03C.Name = "T09P03C"
        Me.T09P03C.Size = New System.Drawing.Size(165, 140)
        Me.T09P03C.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.T09P03C.TabIndex = 141
        Me.T09P03C.TabStop = False
        '
        'T09P04C
        '
        Me.T09P04C.BackColor = System.Drawing.Color.White
        Me.T09P04C.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.T09P04C.Location = New System.Drawing.Point(513, 377)
        Me.T09P04C.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.T09P04C.Name = "T09P04C"
        Me.T09P04C.Size = New System.Drawing.Size(165, 140)
        Me.T09P04C.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.T09P04C.TabIndex = 142
        Me.T09P04C.TabStop = False
        '
        'T09P05C
        '
        Me.T09P05C.BackColor = System.Drawing.Color.White
        Me.T09P05C.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.T09P05C.Location = New System.Drawing.Point(682, 377)
        Me.T09P05C.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.T09P05C.Name = "T09P05C"
        Me.T09P05C.Size = New System.Drawing.Size(165, 140)
        Me.T09P05C.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.T09P05C.TabIndex = 143
        Me.T09P05C.TabStop = False
        '
        'T09P06C
        '
        Me.T09P06C.BackColor = System.Drawing.Color.White
        Me.T09P06C.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.T09P06C.Location = New System.Drawing.Point(849, 377)
        Me.T09P06C.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.T09P06C.Name = "T09P06C"
        Me.T09P06C.Size = New System.Drawing.Size(165, 140)
        Me.T09P06C.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.T09P06C.TabIndex = 144
        Me.T09P06C.TabStop = False
        '
        'T09P07C
        '
        Me.T09P07C.BackColor = System.Drawing.Color.White
        Me.T09P07C.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.T09P07C.Location = New System.Drawing.Point(1017, 377)
        Me.T09P07C.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.T09P07C.Name = "T09P07C"
        Me.T09P07C.Size = New System.Drawing.Size(165, 140)
        Me.T09P07C.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.T09P07C.TabIndex = 145
        Me.T09P07C.TabStop = False
        '
        'T09P08C
        '
        Me.T09P08C.BackColor = System.Drawing.Color.White
        Me.T09P08C.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.T09P08C.Location = New System.Drawing.Point(1188, 377)
        Me.T09P08C.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.T09P08C.Name = "T09P08C"
        Me.T09P08C.Size = New System.Drawing.Size(147, 140)
        Me.T09P08C.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.T09P08C.TabIndex = 146
        Me.T09P08C.TabStop = False
        '
        'frmManual
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.SystemColors.Desktop
        Me.ClientSize = New System.Drawing.Size(1350, 882)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Name = "frmManual"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmManual"
        CType(Me.T01M, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T01A, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T02B, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T03B, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T04B, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T06C, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T05C, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T04C, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T03C, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T02C, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T07C, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T08C, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T09C, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.T01L06A, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T01L05A, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T01L04A, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        CType(Me.T09P02C, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T09P01C, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T01L03A, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T01L02A, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T01L01A, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.PanelEludido.ResumeLayout(False)
        Me.PanelEludido.PerformLayout()
        CType(Me.T09P09C, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T09P16C, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T09P11C, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T09P15C, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T09P14C, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T09P10C, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T09P13C, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T09P12C, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T09P03C, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T09P04C, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T09P05C, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T09P06C, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T09P07C, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T09P08C, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents T01M As PictureBox
    Friend WithEvents T01A As PictureBox
    Friend WithEvents T02B As PictureBox
    Friend WithEvents T03B As PictureBox
    Friend WithEvents T04B As PictureBox
    Friend WithEvents T06C As PictureBox
    Friend WithEvents T05C As PictureBox
    Friend WithEvents T04C As PictureBox
    Friend WithEvents T03C As PictureBox
    Friend WithEvents T02C As PictureBox
    Friend WithEvents T07C As PictureBox
    Friend WithEvents T08C As PictureBox
    Friend WithEvents T09C As PictureBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents lblTitulo As Label
    Friend WithEvents lblEstatus As Label
    Friend WithEvents T01L02A As PictureBox
    Friend WithEvents T01L01A As PictureBox
    Friend WithEvents T01L03A As PictureBox
    Friend WithEvents T09P07C As PictureBox
    Friend WithEvents T09P06C As PictureBox
    Friend WithEvents T09P05C As PictureBox
    Friend WithEvents T09P03C As PictureBox
    Friend WithEvents T09P02C As PictureBox
    Friend WithEvents T09P01C As PictureBox
    Friend WithEvents T09P08C As PictureBox
    Friend WithEvents T09P04C As PictureBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents btnCancelar As Button
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Panel4 As Panel
    Friend WithEvents T09P16C As PictureBox
    Friend WithEvents T09P15C As PictureBox
    Friend WithEvents T09P14C As PictureBox
    Friend WithEvents T09P13C As PictureBox
    Friend WithEvents T09P12C As PictureBox
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents T09P11C As PictureBox
    Friend WithEvents T09P10C As PictureBox
    Friend WithEvents T09P09C As PictureBox
    Friend WithEvents T01L06A As PictureBox
    Friend WithEvents T01L05A As PictureBox
    Friend WithEvents T01L04A As PictureBox
    Friend WithEvents Panel6 As Panel
    Friend WithEvents PanelEludido As Panel
    Friend WithEvents txtMsj As TextBox
End Class
