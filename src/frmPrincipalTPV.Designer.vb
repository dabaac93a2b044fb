<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrincipalTPV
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
        Me.tbGeneral = New System.Windows.Forms.TabControl()
        Me.tbConfiguracion = New System.Windows.Forms.TabPage()
        Me.panel1 = New System.Windows.Forms.Panel()
        Me.Cargar = New System.Windows.Forms.Button()
        Me.label1 = New System.Windows.Forms.Label()
        Me.cmdActualizar = New System.Windows.Forms.Button()
        Me.txtNb_Street = New System.Windows.Forms.TextBox()
        Me.Nb_street = New System.Windows.Forms.Label()
        Me.txtNb_Branch = New System.Windows.Forms.TextBox()
        Me.label12 = New System.Windows.Forms.Label()
        Me.txtNb_Company = New System.Windows.Forms.TextBox()
        Me.label11 = New System.Windows.Forms.Label()
        Me.txtNb_User = New System.Windows.Forms.TextBox()
        Me.label10 = New System.Windows.Forms.Label()
        Me.groupBox3 = New System.Windows.Forms.GroupBox()
        Me.chkHidePPMoneda = New System.Windows.Forms.CheckBox()
        Me.chkDCC = New System.Windows.Forms.CheckBox()
        Me.cmdSetTime = New System.Windows.Forms.Button()
        Me.chkMagtek = New System.Windows.Forms.CheckBox()
        Me.chkReverso = New System.Windows.Forms.CheckBox()
        Me.txtTimeOut = New System.Windows.Forms.TextBox()
        Me.label4 = New System.Windows.Forms.Label()
        Me.chkLog = New System.Windows.Forms.CheckBox()
        Me.label2 = New System.Windows.Forms.Label()
        Me.txtURL = New System.Windows.Forms.TextBox()
        Me.txtCountry = New System.Windows.Forms.TextBox()
        Me.txtIdBranch = New System.Windows.Forms.TextBox()
        Me.txtCompany = New System.Windows.Forms.TextBox()
        Me.txtUserTrx = New System.Windows.Forms.TextBox()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.txtUsuario = New System.Windows.Forms.TextBox()
        Me.TxtPinPad = New System.Windows.Forms.TextBox()
        Me.lbldbgSetUrl = New System.Windows.Forms.Label()
        Me.lblBs_Country = New System.Windows.Forms.Label()
        Me.lblBs_Branch = New System.Windows.Forms.Label()
        Me.lblBs_Company = New System.Windows.Forms.Label()
        Me.lblBs_UsrTransaction = New System.Windows.Forms.Label()
        Me.lblBs_Pwd = New System.Windows.Forms.Label()
        Me.lblBs_User = New System.Windows.Forms.Label()
        Me.tbRetailGeneral = New System.Windows.Forms.TabPage()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.tbGeneral.SuspendLayout()
        Me.tbConfiguracion.SuspendLayout()
        Me.panel1.SuspendLayout()
        Me.groupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbGeneral
        '
        Me.tbGeneral.Controls.Add(Me.tbConfiguracion)
        Me.tbGeneral.Controls.Add(Me.tbRetailGeneral)
        Me.tbGeneral.Location = New System.Drawing.Point(11, 6)
        Me.tbGeneral.Margin = New System.Windows.Forms.Padding(4)
        Me.tbGeneral.Name = "tbGeneral"
        Me.tbGeneral.SelectedIndex = 0
        Me.tbGeneral.Size = New System.Drawing.Size(966, 593)
        Me.tbGeneral.TabIndex = 2
        '
        'tbConfiguracion
        '
        Me.tbConfiguracion.Controls.Add(Me.panel1)
        Me.tbConfiguracion.Location = New System.Drawing.Point(4, 25)
        Me.tbConfiguracion.Margin = New System.Windows.Forms.Padding(4)
        Me.tbConfiguracion.Name = "tbConfiguracion"
        Me.tbConfiguracion.Padding = New System.Windows.Forms.Padding(4)
        Me.tbConfiguracion.Size = New System.Drawing.Size(958, 564)
        Me.tbConfiguracion.TabIndex = 0
        Me.tbConfiguracion.Text = "Configuracion"
        Me.tbConfiguracion.UseVisualStyleBackColor = True
        '
        'panel1
        '
        Me.panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panel1.Controls.Add(Me.Cargar)
        Me.panel1.Controls.Add(Me.label1)
        Me.panel1.Controls.Add(Me.cmdActualizar)
        Me.panel1.Controls.Add(Me.txtNb_Street)
        Me.panel1.Controls.Add(Me.Nb_street)
        Me.panel1.Controls.Add(Me.txtNb_Branch)
        Me.panel1.Controls.Add(Me.label12)
        Me.panel1.Controls.Add(Me.txtNb_Company)
        Me.panel1.Controls.Add(Me.label11)
        Me.panel1.Controls.Add(Me.txtNb_User)
        Me.panel1.Controls.Add(Me.label10)
        Me.panel1.Controls.Add(Me.groupBox3)
        Me.panel1.Controls.Add(Me.label2)
        Me.panel1.Controls.Add(Me.txtURL)
        Me.panel1.Controls.Add(Me.txtCountry)
        Me.panel1.Controls.Add(Me.txtIdBranch)
        Me.panel1.Controls.Add(Me.txtCompany)
        Me.panel1.Controls.Add(Me.txtUserTrx)
        Me.panel1.Controls.Add(Me.txtPassword)
        Me.panel1.Controls.Add(Me.txtUsuario)
        Me.panel1.Controls.Add(Me.TxtPinPad)
        Me.panel1.Controls.Add(Me.lbldbgSetUrl)
        Me.panel1.Controls.Add(Me.lblBs_Country)
        Me.panel1.Controls.Add(Me.lblBs_Branch)
        Me.panel1.Controls.Add(Me.lblBs_Company)
        Me.panel1.Controls.Add(Me.lblBs_UsrTransaction)
        Me.panel1.Controls.Add(Me.lblBs_Pwd)
        Me.panel1.Controls.Add(Me.lblBs_User)
        Me.panel1.Location = New System.Drawing.Point(8, 7)
        Me.panel1.Margin = New System.Windows.Forms.Padding(4)
        Me.panel1.Name = "panel1"
        Me.panel1.Size = New System.Drawing.Size(1289, 556)
        Me.panel1.TabIndex = 2
        '
        'Cargar
        '
        Me.Cargar.Location = New System.Drawing.Point(24, 469)
        Me.Cargar.Margin = New System.Windows.Forms.Padding(4)
        Me.Cargar.Name = "Cargar"
        Me.Cargar.Size = New System.Drawing.Size(355, 62)
        Me.Cargar.TabIndex = 32
        Me.Cargar.Text = "Cargar"
        Me.Cargar.UseVisualStyleBackColor = True
        '
        'label1
        '
        Me.label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label1.Location = New System.Drawing.Point(64, 10)
        Me.label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(1177, 54)
        Me.label1.TabIndex = 30
        Me.label1.Text = "Integración Centro de Pagos DLL EMV"
        Me.label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdActualizar
        '
        Me.cmdActualizar.Location = New System.Drawing.Point(932, 325)
        Me.cmdActualizar.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdActualizar.Name = "cmdActualizar"
        Me.cmdActualizar.Size = New System.Drawing.Size(91, 50)
        Me.cmdActualizar.TabIndex = 29
        Me.cmdActualizar.Text = "Actualizar Terminal"
        Me.cmdActualizar.UseVisualStyleBackColor = True
        Me.cmdActualizar.Visible = False
        '
        'txtNb_Street
        '
        Me.txtNb_Street.Enabled = False
        Me.txtNb_Street.Location = New System.Drawing.Point(169, 287)
        Me.txtNb_Street.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNb_Street.Name = "txtNb_Street"
        Me.txtNb_Street.Size = New System.Drawing.Size(205, 22)
        Me.txtNb_Street.TabIndex = 28
        '
        'Nb_street
        '
        Me.Nb_street.Location = New System.Drawing.Point(20, 290)
        Me.Nb_street.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Nb_street.Name = "Nb_street"
        Me.Nb_street.Size = New System.Drawing.Size(141, 16)
        Me.Nb_street.TabIndex = 27
        Me.Nb_street.Text = "Nb_StreetCompany"
        Me.Nb_street.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtNb_Branch
        '
        Me.txtNb_Branch.Enabled = False
        Me.txtNb_Branch.Location = New System.Drawing.Point(169, 351)
        Me.txtNb_Branch.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNb_Branch.Name = "txtNb_Branch"
        Me.txtNb_Branch.Size = New System.Drawing.Size(205, 22)
        Me.txtNb_Branch.TabIndex = 26
        '
        'label12
        '
        Me.label12.Location = New System.Drawing.Point(20, 356)
        Me.label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.label12.Name = "label12"
        Me.label12.Size = New System.Drawing.Size(141, 16)
        Me.label12.TabIndex = 25
        Me.label12.Text = "Nb_Branch"
        Me.label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtNb_Company
        '
        Me.txtNb_Company.Enabled = False
        Me.txtNb_Company.Location = New System.Drawing.Point(169, 255)
        Me.txtNb_Company.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNb_Company.Name = "txtNb_Company"
        Me.txtNb_Company.Size = New System.Drawing.Size(205, 22)
        Me.txtNb_Company.TabIndex = 24
        '
        'label11
        '
        Me.label11.Location = New System.Drawing.Point(20, 258)
        Me.label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.label11.Name = "label11"
        Me.label11.Size = New System.Drawing.Size(141, 16)
        Me.label11.TabIndex = 23
        Me.label11.Text = "Nb_Company"
        Me.label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtNb_User
        '
        Me.txtNb_User.Enabled = False
        Me.txtNb_User.Location = New System.Drawing.Point(169, 127)
        Me.txtNb_User.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNb_User.Name = "txtNb_User"
        Me.txtNb_User.Size = New System.Drawing.Size(205, 22)
        Me.txtNb_User.TabIndex = 22
        '
        'label10
        '
        Me.label10.Location = New System.Drawing.Point(20, 130)
        Me.label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.label10.Name = "label10"
        Me.label10.Size = New System.Drawing.Size(141, 16)
        Me.label10.TabIndex = 21
        Me.label10.Text = "Nb_User"
        Me.label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'groupBox3
        '
        Me.groupBox3.BackColor = System.Drawing.Color.Transparent
        Me.groupBox3.Controls.Add(Me.chkHidePPMoneda)
        Me.groupBox3.Controls.Add(Me.chkDCC)
        Me.groupBox3.Controls.Add(Me.cmdSetTime)
        Me.groupBox3.Controls.Add(Me.chkMagtek)
        Me.groupBox3.Controls.Add(Me.chkReverso)
        Me.groupBox3.Controls.Add(Me.txtTimeOut)
        Me.groupBox3.Controls.Add(Me.label4)
        Me.groupBox3.Controls.Add(Me.chkLog)
        Me.groupBox3.Location = New System.Drawing.Point(419, 79)
        Me.groupBox3.Margin = New System.Windows.Forms.Padding(4)
        Me.groupBox3.Name = "groupBox3"
        Me.groupBox3.Padding = New System.Windows.Forms.Padding(4)
        Me.groupBox3.Size = New System.Drawing.Size(479, 293)
        Me.groupBox3.TabIndex = 20
        Me.groupBox3.TabStop = False
        Me.groupBox3.Text = "Opciones"
        '
        'chkHidePPMoneda
        '
        Me.chkHidePPMoneda.AutoSize = True
        Me.chkHidePPMoneda.Location = New System.Drawing.Point(24, 192)
        Me.chkHidePPMoneda.Margin = New System.Windows.Forms.Padding(4)
        Me.chkHidePPMoneda.Name = "chkHidePPMoneda"
        Me.chkHidePPMoneda.Size = New System.Drawing.Size(159, 21)
        Me.chkHidePPMoneda.TabIndex = 9
        Me.chkHidePPMoneda.Text = "Hide Popup Moneda"
        Me.chkHidePPMoneda.UseVisualStyleBackColor = True
        '
        'chkDCC
        '
        Me.chkDCC.AutoSize = True
        Me.chkDCC.Location = New System.Drawing.Point(221, 192)
        Me.chkDCC.Margin = New System.Windows.Forms.Padding(4)
        Me.chkDCC.Name = "chkDCC"
        Me.chkDCC.Size = New System.Drawing.Size(205, 21)
        Me.chkDCC.TabIndex = 7
        Me.chkDCC.Text = "Deshabilita DCC automático"
        Me.chkDCC.UseVisualStyleBackColor = True
        '
        'cmdSetTime
        '
        Me.cmdSetTime.Location = New System.Drawing.Point(175, 149)
        Me.cmdSetTime.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdSetTime.Name = "cmdSetTime"
        Me.cmdSetTime.Size = New System.Drawing.Size(83, 31)
        Me.cmdSetTime.TabIndex = 5
        Me.cmdSetTime.Text = "SetTime"
        Me.cmdSetTime.UseVisualStyleBackColor = True
        '
        'chkMagtek
        '
        Me.chkMagtek.AutoSize = True
        Me.chkMagtek.Location = New System.Drawing.Point(64, 111)
        Me.chkMagtek.Margin = New System.Windows.Forms.Padding(4)
        Me.chkMagtek.Name = "chkMagtek"
        Me.chkMagtek.Size = New System.Drawing.Size(110, 21)
        Me.chkMagtek.TabIndex = 4
        Me.chkMagtek.Text = "Usar Magtek"
        Me.chkMagtek.UseVisualStyleBackColor = True
        '
        'chkReverso
        '
        Me.chkReverso.AutoSize = True
        Me.chkReverso.Location = New System.Drawing.Point(64, 71)
        Me.chkReverso.Margin = New System.Windows.Forms.Padding(4)
        Me.chkReverso.Name = "chkReverso"
        Me.chkReverso.Size = New System.Drawing.Size(130, 21)
        Me.chkReverso.TabIndex = 3
        Me.chkReverso.Text = "Admitir Reverso"
        Me.chkReverso.UseVisualStyleBackColor = True
        '
        'txtTimeOut
        '
        Me.txtTimeOut.Location = New System.Drawing.Point(121, 148)
        Me.txtTimeOut.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTimeOut.Name = "txtTimeOut"
        Me.txtTimeOut.Size = New System.Drawing.Size(44, 22)
        Me.txtTimeOut.TabIndex = 2
        Me.txtTimeOut.Text = "50"
        '
        'label4
        '
        Me.label4.AutoSize = True
        Me.label4.Location = New System.Drawing.Point(47, 151)
        Me.label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.label4.Name = "label4"
        Me.label4.Size = New System.Drawing.Size(66, 17)
        Me.label4.TabIndex = 1
        Me.label4.Text = "Time Out"
        '
        'chkLog
        '
        Me.chkLog.AutoSize = True
        Me.chkLog.Location = New System.Drawing.Point(64, 30)
        Me.chkLog.Margin = New System.Windows.Forms.Padding(4)
        Me.chkLog.Name = "chkLog"
        Me.chkLog.Size = New System.Drawing.Size(105, 21)
        Me.chkLog.TabIndex = 0
        Me.chkLog.Text = "Habilitar log"
        Me.chkLog.UseVisualStyleBackColor = True
        '
        'label2
        '
        Me.label2.AutoSize = True
        Me.label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label2.Location = New System.Drawing.Point(556, 528)
        Me.label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(625, 78)
        Me.label2.TabIndex = 17
        Me.label2.Text = "Centro de Ayuda MIT  Mercadotecnia, Ideas y Tecnología " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "soporte@mitec.com.mx " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "+52 " &
    " (55) 1500 9000 www.mitec.com.mx"
        Me.label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtURL
        '
        Me.txtURL.Enabled = False
        Me.txtURL.Location = New System.Drawing.Point(169, 415)
        Me.txtURL.Margin = New System.Windows.Forms.Padding(4)
        Me.txtURL.Name = "txtURL"
        Me.txtURL.Size = New System.Drawing.Size(205, 22)
        Me.txtURL.TabIndex = 16
        '
        'txtCountry
        '
        Me.txtCountry.Enabled = False
        Me.txtCountry.Location = New System.Drawing.Point(169, 383)
        Me.txtCountry.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.Size = New System.Drawing.Size(205, 22)
        Me.txtCountry.TabIndex = 15
        '
        'txtIdBranch
        '
        Me.txtIdBranch.Enabled = False
        Me.txtIdBranch.Location = New System.Drawing.Point(169, 319)
        Me.txtIdBranch.Margin = New System.Windows.Forms.Padding(4)
        Me.txtIdBranch.Name = "txtIdBranch"
        Me.txtIdBranch.Size = New System.Drawing.Size(205, 22)
        Me.txtIdBranch.TabIndex = 14
        '
        'txtCompany
        '
        Me.txtCompany.Enabled = False
        Me.txtCompany.Location = New System.Drawing.Point(169, 223)
        Me.txtCompany.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCompany.Name = "txtCompany"
        Me.txtCompany.Size = New System.Drawing.Size(205, 22)
        Me.txtCompany.TabIndex = 13
        '
        'txtUserTrx
        '
        Me.txtUserTrx.Location = New System.Drawing.Point(169, 191)
        Me.txtUserTrx.Margin = New System.Windows.Forms.Padding(4)
        Me.txtUserTrx.Name = "txtUserTrx"
        Me.txtUserTrx.Size = New System.Drawing.Size(205, 22)
        Me.txtUserTrx.TabIndex = 12
        Me.txtUserTrx.Text = "URSTRX"
        '
        'txtPassword
        '
        Me.txtPassword.Enabled = False
        Me.txtPassword.Location = New System.Drawing.Point(169, 159)
        Me.txtPassword.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(205, 22)
        Me.txtPassword.TabIndex = 11
        '
        'txtUsuario
        '
        Me.txtUsuario.Enabled = False
        Me.txtUsuario.Location = New System.Drawing.Point(169, 95)
        Me.txtUsuario.Margin = New System.Windows.Forms.Padding(4)
        Me.txtUsuario.Name = "txtUsuario"
        Me.txtUsuario.Size = New System.Drawing.Size(205, 22)
        Me.txtUsuario.TabIndex = 10
        '
        'TxtPinPad
        '
        Me.TxtPinPad.Location = New System.Drawing.Point(913, 87)
        Me.TxtPinPad.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtPinPad.Multiline = True
        Me.TxtPinPad.Name = "TxtPinPad"
        Me.TxtPinPad.Size = New System.Drawing.Size(248, 186)
        Me.TxtPinPad.TabIndex = 9
        '
        'lbldbgSetUrl
        '
        Me.lbldbgSetUrl.Location = New System.Drawing.Point(20, 418)
        Me.lbldbgSetUrl.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbldbgSetUrl.Name = "lbldbgSetUrl"
        Me.lbldbgSetUrl.Size = New System.Drawing.Size(141, 16)
        Me.lbldbgSetUrl.TabIndex = 7
        Me.lbldbgSetUrl.Text = "dbgSetUrl"
        Me.lbldbgSetUrl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblBs_Country
        '
        Me.lblBs_Country.Location = New System.Drawing.Point(20, 386)
        Me.lblBs_Country.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBs_Country.Name = "lblBs_Country"
        Me.lblBs_Country.Size = New System.Drawing.Size(141, 16)
        Me.lblBs_Country.TabIndex = 6
        Me.lblBs_Country.Text = "Bs_Country"
        Me.lblBs_Country.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblBs_Branch
        '
        Me.lblBs_Branch.Location = New System.Drawing.Point(20, 322)
        Me.lblBs_Branch.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBs_Branch.Name = "lblBs_Branch"
        Me.lblBs_Branch.Size = New System.Drawing.Size(141, 16)
        Me.lblBs_Branch.TabIndex = 5
        Me.lblBs_Branch.Text = "Bs_Branch"
        Me.lblBs_Branch.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblBs_Company
        '
        Me.lblBs_Company.Location = New System.Drawing.Point(20, 226)
        Me.lblBs_Company.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBs_Company.Name = "lblBs_Company"
        Me.lblBs_Company.Size = New System.Drawing.Size(141, 16)
        Me.lblBs_Company.TabIndex = 4
        Me.lblBs_Company.Text = "Bs_Company"
        Me.lblBs_Company.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblBs_UsrTransaction
        '
        Me.lblBs_UsrTransaction.Location = New System.Drawing.Point(20, 194)
        Me.lblBs_UsrTransaction.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBs_UsrTransaction.Name = "lblBs_UsrTransaction"
        Me.lblBs_UsrTransaction.Size = New System.Drawing.Size(141, 16)
        Me.lblBs_UsrTransaction.TabIndex = 3
        Me.lblBs_UsrTransaction.Text = "Bs_UsrTransaction"
        Me.lblBs_UsrTransaction.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblBs_Pwd
        '
        Me.lblBs_Pwd.Location = New System.Drawing.Point(20, 162)
        Me.lblBs_Pwd.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBs_Pwd.Name = "lblBs_Pwd"
        Me.lblBs_Pwd.Size = New System.Drawing.Size(141, 16)
        Me.lblBs_Pwd.TabIndex = 2
        Me.lblBs_Pwd.Text = "Bs_Pwd"
        Me.lblBs_Pwd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblBs_User
        '
        Me.lblBs_User.Location = New System.Drawing.Point(20, 98)
        Me.lblBs_User.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBs_User.Name = "lblBs_User"
        Me.lblBs_User.Size = New System.Drawing.Size(141, 16)
        Me.lblBs_User.TabIndex = 1
        Me.lblBs_User.Text = "Bs_User"
        Me.lblBs_User.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tbRetailGeneral
        '
        Me.tbRetailGeneral.Location = New System.Drawing.Point(4, 25)
        Me.tbRetailGeneral.Margin = New System.Windows.Forms.Padding(4)
        Me.tbRetailGeneral.Name = "tbRetailGeneral"
        Me.tbRetailGeneral.Padding = New System.Windows.Forms.Padding(4)
        Me.tbRetailGeneral.Size = New System.Drawing.Size(958, 564)
        Me.tbRetailGeneral.TabIndex = 1
        Me.tbRetailGeneral.Text = "Retail"
        Me.tbRetailGeneral.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(980, 482)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(138, 113)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'frmPrincipalTPV
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1133, 612)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.tbGeneral)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmPrincipalTPV"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmPrincipalTPV"
        Me.tbGeneral.ResumeLayout(False)
        Me.tbConfiguracion.ResumeLayout(False)
        Me.panel1.ResumeLayout(False)
        Me.panel1.PerformLayout()
        Me.groupBox3.ResumeLayout(False)
        Me.groupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tbGeneral As System.Windows.Forms.TabControl
    Friend WithEvents tbConfiguracion As System.Windows.Forms.TabPage
    Private WithEvents panel1 As System.Windows.Forms.Panel
    Friend WithEvents Cargar As System.Windows.Forms.Button
    Private WithEvents label1 As System.Windows.Forms.Label
    Private WithEvents cmdActualizar As System.Windows.Forms.Button
    Private WithEvents txtNb_Street As System.Windows.Forms.TextBox
    Private WithEvents Nb_street As System.Windows.Forms.Label
    Private WithEvents txtNb_Branch As System.Windows.Forms.TextBox
    Private WithEvents label12 As System.Windows.Forms.Label
    Private WithEvents txtNb_Company As System.Windows.Forms.TextBox
    Private WithEvents label11 As System.Windows.Forms.Label
    Private WithEvents txtNb_User As System.Windows.Forms.TextBox
    Private WithEvents label10 As System.Windows.Forms.Label
    Private WithEvents groupBox3 As System.Windows.Forms.GroupBox
    Private WithEvents chkHidePPMoneda As System.Windows.Forms.CheckBox
    Private WithEvents chkDCC As System.Windows.Forms.CheckBox
    Private WithEvents cmdSetTime As System.Windows.Forms.Button
    Private WithEvents chkMagtek As System.Windows.Forms.CheckBox
    Private WithEvents chkReverso As System.Windows.Forms.CheckBox
    Public WithEvents txtTimeOut As System.Windows.Forms.TextBox
    Private WithEvents label4 As System.Windows.Forms.Label
    Private WithEvents chkLog As System.Windows.Forms.CheckBox
    Private WithEvents label2 As System.Windows.Forms.Label
    Private WithEvents txtURL As System.Windows.Forms.TextBox
    Private WithEvents txtCountry As System.Windows.Forms.TextBox
    Private WithEvents txtIdBranch As System.Windows.Forms.TextBox
    Private WithEvents txtCompany As System.Windows.Forms.TextBox
    Private WithEvents txtUserTrx As System.Windows.Forms.TextBox
    Private WithEvents txtPassword As System.Windows.Forms.TextBox
    Private WithEvents txtUsuario As System.Windows.Forms.TextBox
    Private WithEvents TxtPinPad As System.Windows.Forms.TextBox
    Private WithEvents lbldbgSetUrl As System.Windows.Forms.Label
    Private WithEvents lblBs_Country As System.Windows.Forms.Label
    Private WithEvents lblBs_Branch As System.Windows.Forms.Label
    Private WithEvents lblBs_Company As System.Windows.Forms.Label
    Private WithEvents lblBs_UsrTransaction As System.Windows.Forms.Label
    Private WithEvents lblBs_Pwd As System.Windows.Forms.Label
    Private WithEvents lblBs_User As System.Windows.Forms.Label
    Friend WithEvents tbRetailGeneral As System.Windows.Forms.TabPage
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
